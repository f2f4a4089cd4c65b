' Carries out the form's copy and word-change actions for the mode the factory maps to this class,
' reading and writing per-child records through the form's class data lists. gakiPaste appends the
' findings of terms 1 to 3 to each child's record for term 9. wordChanged rewrites the ending of
' one chosen text field in each child's record for the current term. Both take the selected
' child's id from the Tag of the code cell in the form's active row, walk the children of the
' current class, and clear the form's undo history before changing anything.
Imports ComShare

''' <summary>
''' 指導要録用の転記処理
''' </summary>
Public Class SidoPasteDao
    Inherits absPasteDao

    Public Sub New(ByVal frm As F_SyokenKoumu)
        MyBase.New(frm)
    End Sub

    ''' <summary>
    ''' 学期転記ボタンが押された時
    ''' </summary>
    ''' <param name="frmObj"></param>
    Public Overrides Sub gakiPaste(ByVal frmObj As PRJ_Sido.F_PasteOption)
        '右側のフレームは、セリフをクリックしたものは、All転記します。
        frm.ClearUndoRedo()
        ' The active row's code cell must hold a Tag, since its text is compared with each child's
        ' JidoId.
        Dim syokenId As String = frm.FpSpread1_Sheet1.Cells(frm.FpSpread1_Sheet1.ActiveRowIndex, F_SyokenKoumu.列.コード).Tag.ToString
        '対象選択-児童なら、該当クラスを全て転記
        Dim result As ComDB.MyLList(Of ComClass.JD_BASE) = frm.C_CL.L_JD_BASE.FindList(GL.clsGlobal.G_ClassId)

        '転記範囲　1-3期
        For Each db As ComClass.JD_BASE In result
            ' Unless the option is 全員, only the child whose id matches the active row is
            ' processed.
            If frmObj.Jido <> PRJ_Sido.F_PasteOption.児童.全員 AndAlso _
                        db.JidoId <> syokenId Then
                Continue For
            End If

            ' Terms are taken in order 1, 2, 3, so their findings land in that order after
            ' whatever text the term-9 record already has.
            For i As Integer = 1 To 3
                '1-3期の所見を年間の所見に追記する
                Dim data As ComClass.JD_INFO = frm.C_CL.L_JD_INFO.FindData(i, db.JidoId)
                Dim data_zen As ComClass.JD_INFO = frm.C_CL.L_JD_INFO.FindData(9, db.JidoId)

                ' The keys are set on the term-9 record before it is stored, and PasteJidoInfo
                ' adds a line break only between non-empty pieces, so an empty term finding leaves
                ' the text as it was.
                data_zen.JidoId = db.JidoId
                data_zen.Gaki = 9

                '総合所見
                data_zen.Syoken = PasteJidoInfo(data_zen.Syoken, data.Syoken, "", "")

                frm.C_CL.L_JD_INFO.SetData(data_zen)
            Next
        Next

    End Sub

    Public Overrides Sub wordChanged(frmObj As PRJ_Sido.F_EndWordChangedSettei)
        '右側のフレームは、セリフをクリックしたものは、All転記します。
        frm.AllClearUndoRedo()

        '文字変換処理のクラス
        Dim sidoChanged As PRJ_Sido.EndWordChanged = Nothing

        '変換する文章
        '選択児童のContent
        Dim syokenId As String = frm.FpSpread1_Sheet1.Cells(frm.FpSpread1_Sheet1.ActiveRowIndex, F_SyokenKoumu.列.コード).Tag.ToString
        '対象選択-児童なら、該当クラスを全て変換
        Dim result As ComDB.MyLList(Of ComClass.JD_BASE) = frm.C_CL.L_JD_BASE.FindList(GL.clsGlobal.G_ClassId)
        For Each db As ComClass.JD_BASE In result
            ' Here the filter is the reverse of gakiPaste: every child is converted unless the
            ' option is 単独, in which case only the selected child is.
            If frmObj.Jido = PRJ_Sido.F_PasteOption.児童.単独 AndAlso _
                        db.JidoId <> syokenId Then
                Continue For
            End If

            Dim data As ComClass.JD_INFO = frm.C_CL.L_JD_INFO.FindData(GL.clsGlobal.G_Gaki, db.JidoId)

            data.JidoId = db.JidoId
            data.Gaki = GL.clsGlobal.G_Gaki

            sidoChanged = Nothing

            ' DataType and, for the two multi-field kinds, ItemType choose the one field to
            ' convert; an unmatched type or item leaves the record's text unchanged, yet it is
            ' still passed to SetData.
            Select Case frm.DataType
                Case F_SyokenKoumu.データ種別.総合所見

                    sidoChanged = New PRJ_Sido.EndWordChanged(data.Syoken)
                    ' The converter is built for each field, but only non-empty text is converted,
                    ' so an empty field stays empty.
                    If data.Syoken <> "" Then
                        data.Syoken = sidoChanged.getEndWordChanged(frmObj.changedDto)
                    End If
                Case F_SyokenKoumu.データ種別.総合的な学習の記録

                    Select Case frm.ItemType
                        Case 0
                            sidoChanged = New PRJ_Sido.EndWordChanged(data.SGnaiyo)
                            If data.SGnaiyo <> "" Then
                                data.SGnaiyo = sidoChanged.getEndWordChanged(frmObj.changedDto)
                            End If
                        Case 1
                            sidoChanged = New PRJ_Sido.EndWordChanged(data.SKanten)
                            If data.SKanten <> "" Then
                                data.SKanten = sidoChanged.getEndWordChanged(frmObj.changedDto)
                            End If
                        Case 2
                            sidoChanged = New PRJ_Sido.EndWordChanged(data.SHyouka)
                            If data.SHyouka <> "" Then
                                data.SHyouka = sidoChanged.getEndWordChanged(frmObj.changedDto)
                            End If
                    End Select
                Case F_SyokenKoumu.データ種別.外国語活動

                    Select Case frm.ItemType
                        Case 0
                            sidoChanged = New PRJ_Sido.EndWordChanged(data.GKatsudo)
                            If data.GKatsudo <> "" Then
                                data.GKatsudo = sidoChanged.getEndWordChanged(frmObj.changedDto)
                            End If
                        Case 1
                            sidoChanged = New PRJ_Sido.EndWordChanged(data.GKanten)
                            If data.GKanten <> "" Then
                                data.GKanten = sidoChanged.getEndWordChanged(frmObj.changedDto)
                            End If
                        Case 2
                            sidoChanged = New PRJ_Sido.EndWordChanged(data.GHyouka)
                            If data.GHyouka <> "" Then
                                data.GHyouka = sidoChanged.getEndWordChanged(frmObj.changedDto)
                            End If
                        Case 3
                            sidoChanged = New PRJ_Sido.EndWordChanged(data.GSyoken)
                            If data.GSyoken <> "" Then
                                data.GSyoken = sidoChanged.getEndWordChanged(frmObj.changedDto)
                            End If
                    End Select
                Case F_SyokenKoumu.データ種別.道徳
                    sidoChanged = New PRJ_Sido.EndWordChanged(data.DotokuSyoken)
                    If data.DotokuSyoken <> "" Then
                        data.DotokuSyoken = sidoChanged.getEndWordChanged(frmObj.changedDto)
                    End If
            End Select
            frm.C_CL.L_JD_INFO.SetData(data)
        Next
    End Sub

End Class
