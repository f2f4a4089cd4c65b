Namespace PRJ_Sido

    ''' <summary>
    ''' 語尾変換の内容 (what F_EndWordChangedSettei hands to EndWordChanged.getEndWordChanged).
    ''' </summary>
    Public Class EndWordChangedDto

        ''' <summary>
        ''' A new DTO carries 0 (ですます調へ), and getEndWordChanged also uses this value when the DTO is
        ''' Nothing.
        ''' </summary>
        Public Enum 変換種類
            ''' <summary>である調 → です・ます調</summary>
            ですます調へ = 0
            ''' <summary>です・ます調 → である調</summary>
            である調へ = 1
        End Enum

        Public Property 変換 As 変換種類 = 変換種類.ですます調へ

    End Class

    ''' <summary>
    ''' Changes the sentence endings of a finding between plain style (である調) and polite style
    ''' (です・ます調). Only the predicate at the end of each sentence (before 。！？ or a line
    ''' break, or at the end of the text) is changed; a sentence whose ending is not recognised,
    ''' or that is already in the wanted style, stays as it is.
    ''' </summary>
    Public Class EndWordChanged

        ''' <summary>
        ''' This is never Nothing: the constructor turns Nothing into an empty string, and
        ''' getEndWordChanged then returns an empty string.
        ''' </summary>
        Private ReadOnly _text As String

        Public Sub New(ByVal text As String)
            _text = If(text, String.Empty)
        End Sub

        ''' <summary>The text with every sentence ending changed as the DTO asks.</summary>
        Public Function getEndWordChanged(ByVal dto As EndWordChangedDto) As String
            Dim toPolite As Boolean = (dto Is Nothing OrElse dto.変換 = EndWordChangedDto.変換種類.ですます調へ)
            Dim sb As New System.Text.StringBuilder
            Dim body As New System.Text.StringBuilder
            ' Each terminator closes the sentence before it and is copied through unchanged. A CR
            ' LF pair leaves an empty sentence between CR and LF, which ChangeSentence returns as
            ' is.
            For Each c As Char In _text
                If TERMINATORS.IndexOf(c) >= 0 Then
                    sb.Append(ChangeSentence(body.ToString(), toPolite))
                    body.Clear()
                    sb.Append(c)
                Else
                    body.Append(c)
                End If
            Next
            ' The text after the last terminator, or the whole text if there is none, is also
            ' treated as a sentence.
            sb.Append(ChangeSentence(body.ToString(), toPolite))
            Return sb.ToString()
        End Function

        ''' <summary>
        ''' Full- and half-width ！ and ？ count, as do 。 and the full-width period ．. CR and LF each
        ''' end a sentence on their own.
        ''' </summary>
        Private Const TERMINATORS As String = "。．！？!?" & vbCr & vbLf

        Private Shared Function ChangeSentence(ByVal sentence As String, ByVal toPolite As Boolean) As String
            ' Trailing half-width spaces, full-width spaces and tabs are set aside so the ending
            ' is found on the words, then added back. For example, 書く followed by a full-width
            ' space becomes 書きます followed by that space.
            Dim core As String = sentence.TrimEnd(" "c, "　"c, ControlChars.Tab)
            ' A blank or empty sentence is returned untouched.
            If core.Length = 0 Then Return sentence
            Dim tail As String = sentence.Substring(core.Length)
            Dim changed As String = If(toPolite, ToPoliteEnding(core), ToPlainEnding(core))
            ' Nothing from the converters means the ending is unknown or already in the wanted
            ' style, so the core is kept.
            Return If(changed, core) & tail
        End Function

#Region "かなの段"
        ''' <summary>
        ''' The rows line up by column: the same index is the same consonant in each row, so Shift
        ''' of か from ROW_A to ROW_I gives き. The a-row starts with わ instead of あ, so 買わ maps to 買い
        ''' and back.
        ''' </summary>
        Private Const ROW_A As String = "わかがさざただなばぱまら"
        Private Const ROW_I As String = "いきぎしじちぢにびぴみり"
        Private Const ROW_U As String = "うくぐすずつづぬぶぷむる"
        Private Const ROW_E As String = "えけげせぜてでねべぺめれ"
        Private Const ROW_O As String = "おこごそぞとどのぼぽもろ"

        Private Shared Function Shift(ByVal c As Char, ByVal fromRow As String, ByVal toRow As String) As String
            Dim i As Integer = fromRow.IndexOf(c)
            ' Returns Nothing for a character outside fromRow, such as a kanji. Callers either
            ' check membership first or test for Nothing.
            If i < 0 Then Return Nothing
            Return toRow(i).ToString()
        End Function

        ''' <summary>True for a kana of the i- or e-row (the stem end of a 一段 verb: 食べ, 感じ, でき).</summary>
        Private Shared Function IsIchidanStemEnd(ByVal c As Char) As Boolean
            ' Accepts the e-row, most of the i-row, and ひ. For example, 食べる becomes 食べます and 起きた
            ' becomes 起きました.
            Return ROW_E.IndexOf(c) >= 0 OrElse "いきぎしじちにびみりひ".IndexOf(c) >= 0
        End Function
#End Region

#Region "である調 → です・ます調"

        ''' <summary>Endings already polite: left unchanged.</summary>
        Private Shared ReadOnly POLITE_ENDINGS As String() = {"ます", "ました", "ません", "ませんでした", "ましょう", "です", "でした", "でしょう", "ください", "ございます"}

        ''' <summary>Fixed pairs plain → polite, tried longest first.</summary>
        Private Shared ReadOnly PLAIN_TO_POLITE As String(,) = {
            {"ではなかった", "ではありませんでした"}, {"ではない", "ではありません"},
            {"であった", "でした"}, {"だった", "でした"}, {"である", "です"}, {"だろう", "でしょう"},
            {"ていなかった", "ていませんでした"}, {"ていない", "ていません"}, {"ている", "ています"}, {"ていた", "ていました"},
            {"でいなかった", "でいませんでした"}, {"でいない", "でいません"}, {"でいる", "でいます"}, {"でいた", "でいました"},
            {"てくる", "てきます"}, {"てきた", "てきました"},
            {"できなかった", "できませんでした"}, {"できない", "できません"}, {"できる", "できます"}, {"できた", "できました"},
            {"しなかった", "しませんでした"}, {"しない", "しません"}, {"する", "します"}, {"した", "しました"}, {"しよう", "しましょう"},
            {"がなかった", "がありませんでした"}, {"がない", "がありません"}, {"はなかった", "はありませんでした"}, {"はない", "はありません"},
            {"もなかった", "もありませんでした"}, {"もない", "もありません"},
            {"がいる", "がいます"}, {"がいた", "がいました"}, {"もいる", "もいます"}, {"もいた", "もいました"},
            {"行った", "行きました"}, {"いった", "いきました"}, {"来る", "来ます"}, {"来た", "来ました"},
            {"見る", "見ます"}, {"見た", "見ました"}, {"出る", "出ます"}, {"出た", "出ました"}, {"寝る", "寝ます"}, {"寝た", "寝ました"},
            {"着る", "着ます"}, {"着た", "着ました"}, {"得る", "得ます"}, {"得た", "得ました"}, {"似る", "似ます"}, {"似た", "似ました"},
            {"分かった", "分かりました"}, {"わかった", "わかりました"}, {"見つかった", "見つかりました"}, {"助かった", "助かりました"}, {"かかった", "かかりました"}, {"授かった", "授かりました"}
        }

        ''' <summary>Past forms in った of う-verbs (思う→思った) and つ-verbs (持つ→持った).</summary>
        Private Shared ReadOnly U_VERB_TTA As String() = {"思った", "使った", "言った", "手伝った", "合った", "会った", "向かった", "習った", "歌った", "笑った",
            "買った", "戦った", "味わった", "願った", "従った", "拾った", "払った", "誘った", "競った", "補った", "養った", "迷った", "扱った", "失った",
            "追った", "洗った", "祝った", "伴った", "整った", "培った", "違った", "行なった", "救った", "賄った", "雇った", "揃った", "気遣った"}
        Private Shared ReadOnly TSU_VERB_TTA As String() = {"持った", "立った", "育った", "待った", "勝った", "打った", "保った", "目立った", "役立った", "経った", "放った"}
        ''' <summary>Past forms in んだ of ぶ-verbs (学ぶ→学んだ); other んだ are taken as む-verbs.</summary>
        Private Shared ReadOnly BU_VERB_NDA As String() = {"学んだ", "遊んだ", "選んだ", "喜んだ", "呼んだ", "並んだ", "結んだ", "飛んだ", "運んだ", "転んだ", "浮かんだ"}
        ''' <summary>五段 verbs in る whose stem ends in an i- or e-row kana (帰る→帰ります).</summary>
        Private Shared ReadOnly GODAN_RU As String() = {"帰る", "走る", "入る", "知る", "切る", "限る", "減る", "参る", "散る", "要る", "握る", "滑る", "焦る", "蹴る",
            "茂る", "湿る", "覆る", "陥る", "遮る", "練る", "照る", "混じる", "交じる", "しゃべる", "喋る", "ねじる", "いじる"}

        Private Shared Function EndsWithAny(ByVal s As String, ByVal list As String(), ByRef hit As String) As Boolean
            hit = Nothing
            For Each w As String In list
                ' The longest list word that s ends with goes into hit. The comparison is ordinal,
                ' so kana and kanji must match exactly.
                If s.EndsWith(w, StringComparison.Ordinal) AndAlso (hit Is Nothing OrElse w.Length > hit.Length) Then hit = w
            Next
            Return hit IsNot Nothing
        End Function

        Private Shared Function ReplaceTail(ByVal s As String, ByVal tailLen As Integer, ByVal newTail As String) As String
            ' tailLen must not exceed s.Length. Every caller has already checked that s ends with
            ' a string at least that long.
            Return s.Substring(0, s.Length - tailLen) & newTail
        End Function

        Private Shared Function FixedPair(ByVal s As String, ByVal pairs As String(,)) As String
            Dim best As Integer = -1
            For i As Integer = 0 To pairs.GetLength(0) - 1
                ' The longest matching plain side wins, and on a tie the earlier row is kept. For
                ' example, 元気ではない matches ではない (4) over はない (3) and becomes 元気ではありません.
                If s.EndsWith(pairs(i, 0), StringComparison.Ordinal) AndAlso (best < 0 OrElse pairs(i, 0).Length > pairs(best, 0).Length) Then best = i
            Next
            If best < 0 Then Return Nothing
            Return ReplaceTail(s, pairs(best, 0).Length, pairs(best, 1))
        End Function

        ''' <summary>The sentence with a polite ending, or Nothing when the ending is not known or already polite.</summary>
        Private Shared Function ToPoliteEnding(ByVal s As String) As String
            Dim hit As String = Nothing
            ' An ending such as ます or でした means the sentence is already polite, so nothing is
            ' changed.
            If EndsWithAny(s, POLITE_ENDINGS, hit) Then Return Nothing

            ' The longest known ending wins, whether it is a fixed pair or a verb of a listed kind.
            Dim fixedLen As Integer = 0
            ' Only the length of the longest fixed pair is noted here. A verb list wins when its
            ' match is longer, and a tie falls to FixedPair.
            For i As Integer = 0 To PLAIN_TO_POLITE.GetLength(0) - 1
                If s.EndsWith(PLAIN_TO_POLITE(i, 0), StringComparison.Ordinal) Then fixedLen = Math.Max(fixedLen, PLAIN_TO_POLITE(i, 0).Length)
            Next
            ' The lists cut off った or んだ (two characters) or る (one) and add the polite form. For
            ' example, 思った becomes 思いました, 持った becomes 持ちました, and 学んだ becomes 学びました.
            If EndsWithAny(s, U_VERB_TTA, hit) AndAlso hit.Length > fixedLen Then Return ReplaceTail(s, 2, "いました")
            If EndsWithAny(s, TSU_VERB_TTA, hit) AndAlso hit.Length > fixedLen Then Return ReplaceTail(s, 2, "ちました")
            If EndsWithAny(s, BU_VERB_NDA, hit) AndAlso hit.Length > fixedLen Then Return ReplaceTail(s, 2, "びました")
            ' Listed る verbs always take ります. Without the list, しゃべる would follow the 一段 rule
            ' below and become しゃべます.
            If EndsWithAny(s, GODAN_RU, hit) AndAlso hit.Length > fixedLen Then Return ReplaceTail(s, 1, "ります")
            If fixedLen > 0 Then Return FixedPair(s, PLAIN_TO_POLITE)

            Dim n As Integer = s.Length
            Dim last As Char = s(n - 1)
            ' A one-character sentence gets ChrW(0), which is in no kana row, so every test on
            ' prev fails.
            Dim prev As Char = If(n >= 2, s(n - 2), ChrW(0))

            ' 形容詞の過去 (楽しかった) and negatives (書かなかった, 書かない)
            If s.EndsWith("なかった", StringComparison.Ordinal) AndAlso n >= 5 AndAlso ROW_A.IndexOf(s(n - 5)) >= 0 Then
                ' The kana before なかった moves from the a-row to the i-row. For example, in 書かなかった
                ' position n-5 is か, giving 書きませんでした, and 買わなかった becomes 買いませんでした.
                Return ReplaceTail(s, 5, Shift(s(n - 5), ROW_A, ROW_I) & "ませんでした")
            End If
            ' Any other かった is taken as an adjective past and keeps its form, so 楽しかった becomes
            ' 楽しかったです.
            If s.EndsWith("かった", StringComparison.Ordinal) Then Return s & "です"
            If s.EndsWith("ない", StringComparison.Ordinal) AndAlso n >= 3 AndAlso ROW_A.IndexOf(s(n - 3)) >= 0 Then
                ' 書かない becomes 書きません. A ない after a non-a-row kana, as in 楽しくない, falls through to
                ' the い rule and becomes 楽しくないです.
                Return ReplaceTail(s, 3, Shift(s(n - 3), ROW_A, ROW_I) & "ません")
            End If

            ' 過去 (た・だ)
            If s.EndsWith("った", StringComparison.Ordinal) Then Return ReplaceTail(s, 2, "りました")
            ' Any remaining んだ is treated as a む verb, so 読んだ becomes 読みました.
            If s.EndsWith("んだ", StringComparison.Ordinal) Then Return ReplaceTail(s, 2, "みました")
            ' 泳いだ becomes 泳ぎました.
            If s.EndsWith("いだ", StringComparison.Ordinal) Then Return ReplaceTail(s, 2, "ぎました")
            ' 書いた becomes 書きました.
            If s.EndsWith("いた", StringComparison.Ordinal) Then Return ReplaceTail(s, 2, "きました")
            ' A た after an e- or i-row kana is a 一段 past, so 食べた becomes 食べました.
            If last = "た"c AndAlso IsIchidanStemEnd(prev) Then Return ReplaceTail(s, 1, "ました")
            ' Any other だ is a copula, so 元気だ becomes 元気です.
            If last = "だ"c Then Return ReplaceTail(s, 1, "です")

            ' 形容詞 (楽しい, 〜たい)
            If last = "い"c Then Return s & "です"

            ' 現在 (る・う段)
            If last = "る"c Then
                ' After an e- or i-row kana, 考える becomes 考えます. Any other る, such as one after a
                ' kanji as in 作る, becomes ります.
                If IsIchidanStemEnd(prev) Then Return ReplaceTail(s, 1, "ます")
                Return ReplaceTail(s, 1, "ります")
            End If
            ' Other u-row endings move to the i-row, so 書く becomes 書きます and 遊ぶ becomes 遊びます.
            Dim stem As String = Shift(last, ROW_U, ROW_I)
            If stem IsNot Nothing Then Return ReplaceTail(s, 1, stem & "ます")

            ' No rule matched, for example a sentence ending in a noun, so the sentence is kept as
            ' written.
            Return Nothing
        End Function

#End Region

#Region "です・ます調 → である調"

        ''' <summary>Fixed pairs polite → plain, tried longest first.</summary>
        Private Shared ReadOnly POLITE_TO_PLAIN As String(,) = {
            {"ではありませんでした", "ではなかった"}, {"ではありません", "ではない"},
            {"でした", "であった"}, {"でしょう", "だろう"}, {"です", "である"},
            {"かったです", "かった"}, {"いです", "い"},
            {"ていませんでした", "ていなかった"}, {"ていません", "ていない"}, {"ています", "ている"}, {"ていました", "ていた"},
            {"でいませんでした", "でいなかった"}, {"でいません", "でいない"}, {"でいます", "でいる"}, {"でいました", "でいた"},
            {"てきます", "てくる"}, {"てきました", "てきた"}, {"てみます", "てみる"}, {"てみました", "てみた"},
            {"できませんでした", "できなかった"}, {"できません", "できない"}, {"できます", "できる"}, {"できました", "できた"},
            {"しませんでした", "しなかった"}, {"しません", "しない"}, {"します", "する"}, {"しました", "した"}, {"しましょう", "しよう"},
            {"ありませんでした", "なかった"}, {"ありません", "ない"}, {"あります", "ある"}, {"ありました", "あった"},
            {"がいます", "がいる"}, {"がいました", "がいた"}, {"もいます", "もいる"}, {"もいました", "もいた"},
            {"行きました", "行った"}, {"いきました", "いった"}, {"来ます", "来る"}, {"来ました", "来た"},
            {"見ます", "見る"}, {"見ました", "見た"}, {"出ます", "出る"}, {"出ました", "出た"}, {"寝ます", "寝る"}, {"寝ました", "寝た"},
            {"着ます", "着る"}, {"着ました", "着た"}, {"得ます", "得る"}, {"得ました", "得た"}, {"似ます", "似る"}, {"似ました", "似た"},
            {"起きます", "起きる"}, {"起きました", "起きた"}, {"生きます", "生きる"}, {"生きました", "生きた"},
            {"借ります", "借りる"}, {"借りました", "借りた"}, {"降ります", "降りる"}, {"降りました", "降りた"},
            {"足ります", "足りる"}, {"足りました", "足りた"}, {"感じます", "感じる"}, {"感じました", "感じた"}, {"信じます", "信じる"}, {"信じました", "信じた"}
        }

        ''' <summary>The sentence with a plain ending, or Nothing when the ending is not a known polite one.</summary>
        Private Shared Function ToPlainEnding(ByVal s As String) As String
            ' A fixed pair wins unless a longer general polite ending matches (書きませんでした is not 〜でした).
            Dim fixedLen As Integer = 0
            For i As Integer = 0 To POLITE_TO_PLAIN.GetLength(0) - 1
                If s.EndsWith(POLITE_TO_PLAIN(i, 0), StringComparison.Ordinal) Then fixedLen = Math.Max(fixedLen, POLITE_TO_PLAIN(i, 0).Length)
            Next
            Dim generalLen As Integer = 0
            For Each g As String In {"ませんでした", "ません", "ましょう", "ました", "ます"}
                ' A general ending counts only when a stem comes before it, because the rules
                ' below read the character just in front of it.
                If s.EndsWith(g, StringComparison.Ordinal) AndAlso s.Length > g.Length Then generalLen = Math.Max(generalLen, g.Length)
            Next
            ' A fixed pair is used when its match is as long as or longer than the general ending.
            ' 行きました (5) beats ました (3) and gives 行った. 書きませんでした matches でした (3), but ませんでした (6) is
            ' longer, so the general rule gives 書かなかった.
            If fixedLen > 0 AndAlso fixedLen >= generalLen Then Return FixedPair(s, POLITE_TO_PLAIN)

            Dim stemEnd As Char
            If s.EndsWith("ませんでした", StringComparison.Ordinal) AndAlso s.Length > 6 Then
                stemEnd = s(s.Length - 7)
                ' NegativeStem turns the kana before ませんでした, so 書きませんでした becomes 書か plus なかった.
                Return ReplaceTail(s, 7, NegativeStem(stemEnd) & "なかった")
            End If
            If s.EndsWith("ません", StringComparison.Ordinal) AndAlso s.Length > 3 Then
                stemEnd = s(s.Length - 4)
                ' 書きません becomes 書かない, and 食べません becomes 食べない.
                Return ReplaceTail(s, 4, NegativeStem(stemEnd) & "ない")
            End If
            If s.EndsWith("ましょう", StringComparison.Ordinal) AndAlso s.Length > 4 Then
                stemEnd = s(s.Length - 5)
                ' 一段 stems (e-row or じ) take よう, so 食べましょう becomes 食べよう.
                If ROW_E.IndexOf(stemEnd) >= 0 OrElse "じ".IndexOf(stemEnd) >= 0 Then Return ReplaceTail(s, 4, "よう")
                Dim o As String = Shift(stemEnd, ROW_I, ROW_O)
                ' i-row stems move to the o-row and take う, so 遊びましょう becomes 遊ぼう. Anything else,
                ' such as a kanji stem, takes よう.
                If o IsNot Nothing Then Return ReplaceTail(s, 5, o & "う")
                Return ReplaceTail(s, 4, "よう")
            End If
            If s.EndsWith("ました", StringComparison.Ordinal) AndAlso s.Length > 3 Then
                stemEnd = s(s.Length - 4)
                ' PastOf builds the plain past from the stem end, so 書きました becomes 書いた and 読みました
                ' becomes 読んだ.
                Return ReplaceTail(s, 4, PastOf(stemEnd))
            End If
            If s.EndsWith("ます", StringComparison.Ordinal) AndAlso s.Length > 2 Then
                stemEnd = s(s.Length - 3)
                ' e-row or じ stems are treated as 一段, so 食べます becomes 食べる.
                If ROW_E.IndexOf(stemEnd) >= 0 OrElse stemEnd = "じ"c Then Return ReplaceTail(s, 2, "る")
                Dim u As String = Shift(stemEnd, ROW_I, ROW_U)
                ' i-row stems become u-row 五段 endings, so 読みます becomes 読む.
                If u IsNot Nothing Then Return ReplaceTail(s, 3, u)
                ' 漢字で終わる語幹 (見ます etc. not listed): 一段として扱う
                Return ReplaceTail(s, 2, "る")
            End If
            ' No ます form matched, so Nothing is returned and the sentence stays as it is.
            Return Nothing
        End Function

        ''' <summary>書きません→書か(ない), 食べません→食べ(ない)</summary>
        Private Shared Function NegativeStem(ByVal stemEnd As Char) As String
            ' e-row stems and じ are kept as they are. i-row stems move to the a-row, so き becomes
            ' か and い becomes わ. Anything else, such as a kanji, is kept.
            If ROW_E.IndexOf(stemEnd) >= 0 OrElse stemEnd = "じ"c Then Return stemEnd.ToString()
            Dim a As String = Shift(stemEnd, ROW_I, ROW_A)
            If a IsNot Nothing Then Return a
            Return stemEnd.ToString()
        End Function

        ''' <summary>書き(ました)→書いた, 読み→読んだ, 食べ→食べた</summary>
        Private Shared Function PastOf(ByVal stemEnd As Char) As String
            Select Case stemEnd
                Case "き"c : Return "いた"
                Case "ぎ"c : Return "いだ"
                Case "し"c : Return "した"
                ' 買い, 持ち and 取り all give った, while 死に, 遊び and 読み give んだ.
                Case "ち"c, "い"c, "り"c : Return "った"
                Case "に"c, "び"c, "み"c : Return "んだ"
            End Select
            ' Any other stem end, such as 食べ or a kanji as in 見, simply takes た.
            Return stemEnd.ToString() & "た"
        End Function

#End Region

    End Class

End Namespace
