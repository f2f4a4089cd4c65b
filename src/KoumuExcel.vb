' Fills pupil rows into an Excel template and builds per-subject viewpoint lists and symbol
' conversions for 通知表 and 指導要録 output. OpenExcel stores the ComExcel instance in _xls, which
' OutputJido writes to and CloseExcel closes, so the calls must come in that order. The two
' GetKantenList functions return a LIST_HyokaHyotei of HyokaHyoteiSubject objects, each holding
' its 評価 entries followed by an optional 評定 entry. The symbol functions look up a TC_PRINT_DEFAULT
' record and swap marks for configured strings only when that record has a TeacherId. Most lookups
' read shared state from GL and DBGlobal, so results depend on GL.G_ClassId, GL.G_Nen and
' GL.G_Gaki at call time.
Option Explicit On

Imports ComControl
Imports ComShare
Imports ComShare.CS
Imports ComShare.clsUtil
Imports ComClass
Imports ComDB
Imports ComTeacher

Public Class KoumuExcel

    ''' <summary>先生管理情報</summary>
    Public Property P_TCN As TCN
    ''' <summary>クラスデータ</summary>
    Public Property P_CL As CL
    ''' <summary>転出児童を処理対象外</summary>
    Public Property 転出児童非表示 As Boolean = False
    ''' <summary>選択された児童番号のリスト</summary>
    Public Property SelectedIndexesList As New List(Of Integer)
    ''' <summary>教科リスト</summary>
    Public SubjectList As List(Of Integer) = Nothing
    ''' <summary>児童選択フラグ</summary>
    Public JidoSelect As Boolean = False

    '---------------------------------------------------------------------------
    '   変数の定義
    '---------------------------------------------------------------------------
    Protected _xls As ComExcel

    ''' <summary>
    ''' OutputJido and CloseExcel both use the _xls set here, so this must run before either of
    ''' them.
    ''' </summary>
    Public Sub OpenExcel(ByVal xls As ComExcel, ByVal strFile As String)

        'テンプレートファイルを開く
        _xls = xls
        _xls.OpenBook(strFile, String.Empty)

    End Sub

    ''' <summary>
    ''' 学級児童名簿設定
    ''' </summary>
    Public Sub OutputJido(ByVal intStartRow As Integer, ByVal intRenkei As Integer, ByVal intMeibo As Integer, ByVal intName As Integer _
                          , ByVal intNen As Integer, ByVal intKumi As Integer)

        'データセット
        Dim intRow As Integer = intStartRow
        ' jidoIndex counts only pupils that pass the transfer filter, starting at -1 so the first
        ' counted pupil gets 0, matching the positions stored in SelectedIndexesList; selectIndex
        ' points at the next selected position still to be matched.
        Dim jidoIndex As Integer = -1
        Dim selectIndex As Integer = 0
        jidoIndex = -1
        selectIndex = 0

        ' Because selectIndex only moves forward, SelectedIndexesList must be in ascending order;
        ' with {2, 0}, pupil 2 is written and pupil 0 is never reached again.
        For Each clsJd_Base As JD_BASE In P_CL.L_JD_BASE.FindList(GL.G_ClassId)

            ' When 転出児童非表示 is True, pupils with TenFlg = 1 are skipped without advancing
            ' jidoIndex, so selected positions refer to the filtered list.
            If Not 転出児童非表示 OrElse clsJd_Base.TenFlg <> 1 Then

                jidoIndex += 1

                ' With JidoSelect False every counted pupil is written; with it True,
                ' SelectedIndexesList must hold at least one index. Example: {1, 3} skips pupils 0
                ' and 2 and writes pupils 1 and 3 to rows intStartRow and intStartRow + 1.
                If Not JidoSelect OrElse jidoIndex = SelectedIndexesList(selectIndex) Then
                    With _xls
                        ' A column argument of -1 means that field is not written; other values
                        ' are passed with intRow to ExlR1C1ToA1 to form the cell address.
                        If intRenkei <> -1 Then
                            .Cell(ExlR1C1ToA1(intRow, intRenkei)).Value = clsJd_Base.RenkeiNo
                        End If
                        If intNen <> -1 Then
                            .Cell(ExlR1C1ToA1(intRow, intNen)).Value = gfncEmptyCnvInt(clsJd_Base.Nen)
                        End If
                        If intKumi <> -1 Then
                            .Cell(ExlR1C1ToA1(intRow, intKumi)).Value = clsJd_Base.Kumi
                        End If
                        If intMeibo <> -1 Then
                            .Cell(ExlR1C1ToA1(intRow, intMeibo)).Value = gfncEmptyCnvInt(clsJd_Base.MeiboNo)
                        End If
                        If intName <> -1 Then
                            .Cell(ExlR1C1ToA1(intRow, intName)).Value = clsJd_Base.Name
                        End If
                    End With
                    ' The row advances only for written pupils, so the output has no gaps.
                    intRow += 1
                    selectIndex += 1
                    ' Stops once every selected index has been used; otherwise the next match test
                    ' would read SelectedIndexesList past its end.
                    If JidoSelect AndAlso selectIndex >= SelectedIndexesList.Count Then
                        Exit Sub
                    End If
                End If

            End If

        Next

    End Sub

    ''' <summary>
    ''' Uses the _xls stored by OpenExcel, so call this last.
    ''' </summary>
    Public Sub CloseExcel()

        'テンプレートファイルを閉じる
        _xls.CloseBook(True)

    End Sub


    Public Function GetSubjects() As List(Of Integer)
        Dim res As New List(Of Integer)
        For Each subject In DBGlobal.G_SY.L_SY_SUBJECT.GetTestSubject(False, GL.G_Nen)
            ' When GL.G_TeacherKbn equals the _1_普段の成績訂正 ID, a subject is left out if L_TC_SENKA
            ' has no TeacherId for it; otherwise every test subject for GL.G_Nen is kept, in
            ' source order.
            If GL.G_TeacherKbn = ToID(CS.clsCst.先生区分._1_普段の成績訂正) AndAlso String.IsNullOrEmpty(DBGlobal.G_TC.L_TC_SENKA.FindData(GL.G_Nen, subject.SubjectCd).TeacherId) Then
                'スキップ
            Else
                res.Add(subject.SubjectCd)
            End If
        Next
        Return res
    End Function

    Public Function GetKantenList通知表(ByVal prmSubject As List(Of Integer), ByVal prmHyotei As Boolean) As LIST_HyokaHyotei
        ' The key joins "F_KantenSettei" with GL.G_Nen and GL.G_Gaki, e.g. 3 and 2 give
        ' "F_KantenSettei32"; the 通知表 symbol functions read the same record.
        Dim clsTC_PRINT_DEFAULT As TC_PRINT_DEFAULT = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("F_KantenSettei" + GL.G_Nen.ToString + GL.G_Gaki.ToString)
        Dim defSubject = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("F_SidoSubject")

        Dim lstHyokaHyotei = New LIST_HyokaHyotei
        For Each subjectCd In P_TCN.L_TC_GAKUSYU_YOSU_KOUMU.GetSubjects(GL.G_Gaki)
            ' Passing Nothing for prmSubject keeps every subject from L_TC_GAKUSYU_YOSU_KOUMU;
            ' otherwise only listed codes are kept, in the source's order, not the list's.
            If prmSubject IsNot Nothing AndAlso Not prmSubject.Contains(subjectCd) Then Continue For
            Dim clsSY_SUBJECT = DBGlobal.G_SY.L_SY_SUBJECT.FindData(subjectCd)
            Dim tcGakusyuYosu = P_TCN.L_TC_GAKUSYU_YOSU_KOUMU.GetSubject(GL.G_Gaki, subjectCd)
            Dim subJect As New HyokaHyoteiSubject(tcGakusyuYosu.SubjectCd, tcGakusyuYosu.SubjectNm)

            ' The subject is added before its entries are gathered, so it appears even if none of
            ' its rows are shown.
            lstHyokaHyotei.Add(subJect)
            Dim flgHyoka As Boolean = False
            For Each t In P_TCN.L_TC_GAKUSYU_YOSU_KOUMU.FindList(GL.G_Gaki, subjectCd)
                ' Only rows with HyojiFlg = 1 become 評価 entries. Example: rows flagged 1, 0, 1
                ' give two entries, plus one 評定 entry when prmHyotei is True.
                If t.HyojiFlg = 1 Then
                    Dim hyo As New HyokaHyoteiInfo
                    hyo.DataType = HyokaHyoteiInfo.Enum評価評定.評価
                    hyo.KantenCd = t.KantenCd
                    ' S21 = "2" takes the entry name from Komoku; any other value uses KantenNm.
                    If clsTC_PRINT_DEFAULT.S21 = "2" Then
                        hyo.KantenNm = t.Komoku
                    Else
                        hyo.KantenNm = t.KantenNm
                    End If
                    subJect.HyokaHyotei.Add(hyo)
                    flgHyoka = True
                End If
            Next
            If prmHyotei Then
                ' flgHyoka limits the 評定 entry to subjects that have at least one shown evaluation
                ' row.
                If flgHyoka Then
                    Dim hyo As New HyokaHyoteiInfo
                    hyo.DataType = HyokaHyoteiInfo.Enum評価評定.評定
                    hyo.KantenNm = "評定"
                    subJect.HyokaHyotei.Add(hyo)
                End If
            End If

        Next
        Return lstHyokaHyotei
    End Function

    ''' <summary>
    ''' Returns prmHyoka unchanged when the record has no TeacherId or the mark is not A to E;
    ''' otherwise A to E map to S11 to S15, e.g. "B" becomes S12.
    ''' </summary>
    Public Function 通知表評価記号(ByVal prmHyoka As String) As String
        Dim clsTC_PRINT_DEFAULT As TC_PRINT_DEFAULT = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("F_KantenSettei" + GL.G_Nen.ToString + GL.G_Gaki.ToString)
        通知表評価記号 = prmHyoka
        If Not String.IsNullOrEmpty(clsTC_PRINT_DEFAULT.TeacherId) Then
            Select Case prmHyoka
                Case "A"
                    通知表評価記号 = clsTC_PRINT_DEFAULT.S11
                Case "B"
                    通知表評価記号 = clsTC_PRINT_DEFAULT.S12
                Case "C"
                    通知表評価記号 = clsTC_PRINT_DEFAULT.S13
                Case "D"
                    通知表評価記号 = clsTC_PRINT_DEFAULT.S14
                Case "E"
                    通知表評価記号 = clsTC_PRINT_DEFAULT.S15
            End Select
        End If
    End Function


    ''' <summary>
    ''' Defaults to an empty string; with a TeacherId, 5 to 1 map to S16 to S20, e.g. 4 becomes S17,
    ''' and any other number, such as 0, stays empty.
    ''' </summary>
    Public Function 通知表評定記号(ByVal prmHyotei As Integer) As String
        Dim clsTC_PRINT_DEFAULT As TC_PRINT_DEFAULT = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("F_KantenSettei" + GL.G_Nen.ToString + GL.G_Gaki.ToString)
        通知表評定記号 = String.Empty
        If Not String.IsNullOrEmpty(clsTC_PRINT_DEFAULT.TeacherId) Then
            Select Case prmHyotei
                Case 5
                    通知表評定記号 = clsTC_PRINT_DEFAULT.S16
                Case 4
                    通知表評定記号 = clsTC_PRINT_DEFAULT.S17
                Case 3
                    通知表評定記号 = clsTC_PRINT_DEFAULT.S18
                Case 2
                    通知表評定記号 = clsTC_PRINT_DEFAULT.S19
                Case 1
                    通知表評定記号 = clsTC_PRINT_DEFAULT.S20
            End Select
        End If

    End Function

    Public Function GetKantenList指導要録(ByVal prmSubject As List(Of Integer), ByVal prmHyotei As Boolean) As LIST_HyokaHyotei
        Dim defSubject = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("F_SidoSubject")

        Dim lstHyokaHyotei = New LIST_HyokaHyotei
        ' prmSubject is iterated directly, so unlike the 通知表 version it must not be Nothing, and
        ' output follows its order.
        For Each SubjectCd In prmSubject
            Dim clsSY_SUBJECT = DBGlobal.G_SY.L_SY_SUBJECT.FindData(SubjectCd)
            Dim strSubjectNm As String = String.Empty
            ' Without a TeacherId on F_SidoSubject, names come from the subject master; with one,
            ' from the configured S01 to S10 by subject code, and codes not listed get an empty
            ' name.
            If String.IsNullOrEmpty(defSubject.TeacherId) Then
                strSubjectNm = clsSY_SUBJECT.SubjectNm
            Else
                Select Case SubjectCd
                    Case ToID(clsCst.教科コード._0_国語) : strSubjectNm = defSubject.S01
                    Case ToID(clsCst.教科コード._1_社会) : strSubjectNm = defSubject.S02
                    Case ToID(clsCst.教科コード._2_算数) : strSubjectNm = defSubject.S03
                    Case ToID(clsCst.教科コード._3_理科) : strSubjectNm = defSubject.S04
                    Case ToID(clsCst.教科コード._4_生活) : strSubjectNm = defSubject.S05
                    Case ToID(clsCst.教科コード._5_音楽) : strSubjectNm = defSubject.S06
                    Case ToID(clsCst.教科コード._6_図工_美術) : strSubjectNm = defSubject.S07
                    Case ToID(clsCst.教科コード._7_家庭) : strSubjectNm = defSubject.S08
                    Case ToID(clsCst.教科コード._8_体育) : strSubjectNm = defSubject.S09
                    Case ToID(clsCst.教科コード._10_外国語) : strSubjectNm = defSubject.S10
                End Select
            End If

            Dim subJect As New HyokaHyoteiSubject(SubjectCd, strSubjectNm)
            lstHyokaHyotei.Add(subJect)
            ' Entries come from the subject's GetKantenRyoiki list and are named with
            ' KantenSeiNmKoumu.
            For Each kanten In DBGlobal.G_SY.L_SY_KANTEN.GetKantenRyoiki(SubjectCd, False)
                Dim hyo As New HyokaHyoteiInfo
                hyo.DataType = HyokaHyoteiInfo.Enum評価評定.評価
                hyo.KantenCd = kanten.KantenCd
                hyo.KantenNm = kanten.KantenSeiNmKoumu
                subJect.HyokaHyotei.Add(hyo)
            Next
            ' Unlike the 通知表 version, the 評定 entry is added whenever prmHyotei is True, even for a
            ' subject with no evaluation entries.
            If prmHyotei Then
                Dim hyo As New HyokaHyoteiInfo
                hyo.DataType = HyokaHyoteiInfo.Enum評価評定.評定
                hyo.KantenNm = "評定"
                subJect.HyokaHyotei.Add(hyo)
            End If
        Next
        Return lstHyokaHyotei
    End Function

    ''' <summary>
    ''' Same mapping as 通知表評価記号, but reads the "F_KoumuSidoL" record: A to E map to S11 to S15,
    ''' other marks pass through.
    ''' </summary>
    Public Function 指導要録評価記号(ByVal prmHyoka As String) As String
        Dim clsTC_PRINT_DEFAULT As TC_PRINT_DEFAULT = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("F_KoumuSidoL")
        指導要録評価記号 = prmHyoka
        If Not String.IsNullOrEmpty(clsTC_PRINT_DEFAULT.TeacherId) Then
            Select Case prmHyoka
                Case "A"
                    指導要録評価記号 = clsTC_PRINT_DEFAULT.S11
                Case "B"
                    指導要録評価記号 = clsTC_PRINT_DEFAULT.S12
                Case "C"
                    指導要録評価記号 = clsTC_PRINT_DEFAULT.S13
                Case "D"
                    指導要録評価記号 = clsTC_PRINT_DEFAULT.S14
                Case "E"
                    指導要録評価記号 = clsTC_PRINT_DEFAULT.S15
            End Select
        End If
    End Function

    Public Function 指導要録評定記号(ByVal prmHyotei As Integer) As String
        Dim clsTC_PRINT_DEFAULT As TC_PRINT_DEFAULT = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("F_KoumuSidoL")
        指導要録評定記号 = String.Empty
        ' Only 3, 2 and 1 are mapped, to S18, S19 and S20; 5, 4 and any other number return an
        ' empty string.
        If Not String.IsNullOrEmpty(clsTC_PRINT_DEFAULT.TeacherId) Then
            Select Case prmHyotei

                Case 3
                    指導要録評定記号 = clsTC_PRINT_DEFAULT.S18
                Case 2
                    指導要録評定記号 = clsTC_PRINT_DEFAULT.S19
                Case 1
                    指導要録評定記号 = clsTC_PRINT_DEFAULT.S20
            End Select
        End If
    End Function

    ''' <summary>
    ''' 教科コードから教科名を取得する。
    ''' </summary>
    Public Function GetEduoSubjectNm(ByVal intSubjectCd As Integer) As String
        ' Compares the code's string form against each ToID value; an unmatched code returns an
        ' empty string, and _6_図工_美術 gives "図工".
        GetEduoSubjectNm = String.Empty
        Select Case intSubjectCd.ToString
            Case ToID(clsCst.教科コード._0_国語)
                GetEduoSubjectNm = "国語"
            Case ToID(clsCst.教科コード._1_社会)
                GetEduoSubjectNm = "社会"
            Case ToID(clsCst.教科コード._2_算数)
                GetEduoSubjectNm = "算数"
            Case ToID(clsCst.教科コード._3_理科)
                GetEduoSubjectNm = "理科"
            Case ToID(clsCst.教科コード._4_生活)
                GetEduoSubjectNm = "生活"
            Case ToID(clsCst.教科コード._5_音楽)
                GetEduoSubjectNm = "音楽"
            Case ToID(clsCst.教科コード._6_図工_美術)
                GetEduoSubjectNm = "図工"
            Case ToID(clsCst.教科コード._7_家庭)
                GetEduoSubjectNm = "家庭"
            Case ToID(clsCst.教科コード._8_体育)
                GetEduoSubjectNm = "体育"
            Case ToID(clsCst.教科コード._10_外国語)
                GetEduoSubjectNm = "外国語"
        End Select

    End Function

End Class
