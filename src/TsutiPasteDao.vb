' Runs the paste and end-word operations of the findings form on the student records of the
' current class. gakiPaste merges the overall-findings text of terms 1 to 3 into each student's
' year-end record (term 9). wordChanged rewrites the word endings of one text field of the current
' term's record. Both clear the form's undo history first and act only on the active row's student
' unless the dialog's Jido is 1. Both write each record back through SetData.
Imports ComShare
Imports ComShare.GL
Imports ComDB
Imports ComClass
''' <summary>
''' Holds no state of its own; frm, which is not declared here and so comes from the base class,
''' supplies the grid, the class data and the form's current settings.
''' </summary>
Public Class TsutiPasteDao

    Inherits absPasteDao

    Sub New(ByVal frm As F_SyokenKoumu)

        MyBase.New(frm)

    End Sub

    ''' <summary>
    ''' For each chosen student, handles terms 1, 2 and 3 in that order. On each pass it hands
    ''' PasteJidoInfo the year-end Syoken and that term's Syoken, then stores the result as the
    ''' year-end Syoken.
    ''' </summary>
    Public Overrides Sub gakiPaste(frmObj As PRJ_Sido.F_PasteOption)

        'アンドゥバッファのクリア
        frm.ClearUndoRedo()

        ' The student id is the Tag of column 1 in the active grid row. It is read even when every
        ' student is processed, so there must be an active row whose cell carries a tag.
        Dim jidoId As String = frm.FpSpread1_Sheet1.Cells(frm.FpSpread1_Sheet1.ActiveRowIndex, 1).Tag.ToString()

        'クラスの中をぐるぐる回る
        For Each JD_BASE As JD_BASE In frm.C_CL.L_JD_BASE.FindList(clsGlobal.G_ClassId)

            ' Jido = 1 selects every student of the class; any other value keeps only the student
            ' whose id matches the active row's tag.
            If frmObj.Jido <> 1 AndAlso JD_BASE.JidoId <> jidoId Then

                Continue For

            End If

            '選択した児童のデータを取り出し
            For gaki As Integer = 1 To 3

                '指定された学期のデータの取得
                Dim jd_ayumiF As JD_AYUMI_JIDO = frm.C_CL.L_JD_AYUMI_JIDO.FindData(JD_BASE.JidoId, gaki)

                ' The year-end record is re-read on every term pass rather than held across
                ' passes, so each term is merged against what FindData returns at that point.
                Dim book As JD_AYUMI_JIDO = frm.C_CL.L_JD_AYUMI_JIDO.FindData(JD_BASE.JidoId, 9)
                book.JidoId = JD_BASE.JidoId
                ' The keys are set on the fetched record before it is stored, so SetData writes it
                ' as this student's term-9 entry.
                book.Gaki = 9

                book.Syoken = PasteJidoInfo(book.Syoken, jd_ayumiF.Syoken, String.Empty, String.Empty)

                'データを記録
                frm.C_CL.L_JD_AYUMI_JIDO.SetData(book)

            Next

        Next

    End Sub

    ''' <summary>
    ''' Works on the record of the current term (clsGlobal.G_Gaki) for the chosen students. The
    ''' field is picked by frm.DataType and, for integrated study and foreign-language activity,
    ''' also by frm.ItemType.
    ''' </summary>
    Public Overrides Sub wordChanged(frmObj As PRJ_Sido.F_EndWordChangedSettei)

        'アンドゥバッファのクリア
        frm.AllClearUndoRedo()

        Dim jidoId As String = frm.FpSpread1_Sheet1.Cells(frm.FpSpread1_Sheet1.ActiveRowIndex, 1).Tag.ToString()

        'クラスの中をぐるぐる回る
        For Each JD_BASE As JD_BASE In frm.C_CL.L_JD_BASE.FindList(clsGlobal.G_ClassId)

            If frmObj.Jido <> 1 AndAlso JD_BASE.JidoId <> jidoId Then

                Continue For

            End If

            '選択した児童のデータを取り出し

            'データの取得
            Dim book As JD_AYUMI_JIDO = frm.C_CL.L_JD_AYUMI_JIDO.FindData(JD_BASE.JidoId, clsGlobal.G_Gaki)
            book.JidoId = JD_BASE.JidoId
            book.Gaki = clsGlobal.G_Gaki

            'データの変換
            Dim EndWordChanged As PRJ_Sido.EndWordChanged = Nothing

            '処理対象により、処理を分ける
            Select Case frm.DataType

                ' Each branch wraps the field's current text in an EndWordChanged, converts it
                ' with the dialog's changedDto, and replaces it only when the text is not empty,
                ' so empty fields are left as they are.
                Case F_SyokenKoumu.データ種別.総合所見

                    EndWordChanged = New PRJ_Sido.EndWordChanged(book.Syoken)

                    If book.Syoken <> "" Then

                        book.Syoken = EndWordChanged.getEndWordChanged(frmObj.changedDto)

                    End If

                Case F_SyokenKoumu.データ種別.総合的な学習の記録

                    ' An ItemType outside the listed cases changes nothing, but the record is
                    ' still written back by SetData below.
                    Select Case frm.ItemType

                        Case F_SyokenKoumu.総合規定.総合
                            EndWordChanged = New PRJ_Sido.EndWordChanged(book.Sougou)

                            If book.Sougou <> "" Then

                                book.Sougou = EndWordChanged.getEndWordChanged(frmObj.changedDto)

                            End If

                        Case F_SyokenKoumu.総合規定.観点

                            EndWordChanged = New PRJ_Sido.EndWordChanged(book.SKanten)

                            If book.SKanten <> "" Then

                                book.SKanten = EndWordChanged.getEndWordChanged(frmObj.changedDto)

                            End If

                        Case F_SyokenKoumu.総合規定.評価

                            EndWordChanged = New PRJ_Sido.EndWordChanged(book.SHyouka)

                            If book.SHyouka <> "" Then

                                book.SHyouka = EndWordChanged.getEndWordChanged(frmObj.changedDto)

                            End If

                    End Select

                Case F_SyokenKoumu.データ種別.外国語活動

                    Select Case frm.ItemType

                        Case F_SyokenKoumu.英語規定.外国語活動

                            EndWordChanged = New PRJ_Sido.EndWordChanged(book.Language)

                            If book.Language <> "" Then

                                book.Language = EndWordChanged.getEndWordChanged(frmObj.changedDto)

                            End If

                        Case F_SyokenKoumu.英語規定.観点

                            EndWordChanged = New PRJ_Sido.EndWordChanged(book.LKanten)

                            If book.LKanten <> "" Then

                                book.LKanten = EndWordChanged.getEndWordChanged(frmObj.changedDto)

                            End If

                        Case F_SyokenKoumu.英語規定.評価

                            EndWordChanged = New PRJ_Sido.EndWordChanged(book.LHyouka)

                            If book.LHyouka <> "" Then

                                book.LHyouka = EndWordChanged.getEndWordChanged(frmObj.changedDto)

                            End If

                        Case F_SyokenKoumu.英語規定.所見

                            EndWordChanged = New PRJ_Sido.EndWordChanged(book.LSyoken)

                            If book.LSyoken <> "" Then

                                book.LSyoken = EndWordChanged.getEndWordChanged(frmObj.changedDto)

                            End If

                    End Select

                Case F_SyokenKoumu.データ種別.道徳

                    EndWordChanged = New PRJ_Sido.EndWordChanged(book.DotokuSyoken)

                    If book.DotokuSyoken <> "" Then

                        book.DotokuSyoken = EndWordChanged.getEndWordChanged(frmObj.changedDto)

                    End If

            End Select

            'データを記録
            frm.C_CL.L_JD_AYUMI_JIDO.SetData(book)

        Next

    End Sub

End Class
