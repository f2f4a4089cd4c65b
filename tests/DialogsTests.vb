Imports ComDB

''' <summary>Rules of the dialogs' jobs: which pupils a paste reaches, the sentence-ending change, stored model sentences and notes.</summary>
Public Class DialogsTests

    ''' <summary>
    ''' The teacher id is only passed to clsBunrei; NewDb writes no teacher row.
    ''' </summary>
    Private Const TEACHER As String = "101"
    Private Const CLASS_ID As String = "2026-0401"

    ''' <summary>
    ''' Creates a temp database with one year-4 class holding J1 and J2, and no teacher or year
    ''' rows.
    ''' </summary>
    Private Shared Function NewDb() As clsDB
        Dim path As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "dlgtests_" & Guid.NewGuid().ToString("N") & ".db")
        Dim db As New clsDB(path)
        db.Connect()
        db.Execute("INSERT INTO M_CLASS (ClassId, Nendo, Nen, Kumi) VALUES (@p0, 2026, 4, '1')", CLASS_ID)
        db.Execute("INSERT INTO D_JIDO (JidoId, ClassId, MeiboNo, Name) VALUES ('J1', @p0, 1, '青木 大翔'), ('J2', @p0, 2, '石井 結衣')", CLASS_ID)
        db.DisConnect(True)
        Return db
    End Function

    ''' <summary>
    ''' The findings screen keeps the screen's own paste choice in PRJ_Sido's type and pastes to every
    ''' pupil only for 全員; the DAOs treat Jido = 1 as the whole class.
    ''' </summary>
    <Fact>
    Public Sub PasteChoiceReachesEveryPupilOnlyForAll()
        ' The two projects' enums are converted by value: 全児童 becomes 全員 and 選択中 becomes 単独.
        Dim all As PRJ_Sido.F_PasteOption.児童 = CType(PRJ_KoumuRenkei.F_PasteOption.児童.全児童, PRJ_Sido.F_PasteOption.児童)
        Dim one As PRJ_Sido.F_PasteOption.児童 = CType(PRJ_KoumuRenkei.F_PasteOption.児童.選択中, PRJ_Sido.F_PasteOption.児童)
        Assert.Equal(PRJ_Sido.F_PasteOption.児童.全員, all)
        Assert.Equal(PRJ_Sido.F_PasteOption.児童.単独, one)
        ' 全員 has the value 1.
        Assert.Equal(1, CInt(PRJ_Sido.F_PasteOption.児童.全員))
        ' 学習所見 has the same value in both projects.
        Assert.Equal(PRJ_Sido.F_PasteOption.所見.学習所見, CType(PRJ_KoumuRenkei.F_PasteOption.所見.学習所見, PRJ_Sido.F_PasteOption.所見))
    End Sub

    <Fact>
    Public Sub SentenceEndingsChangeBetweenPlainAndPolite()
        ' Line breaks are kept, and the last sentence changes even though it has no closing 。.
        Dim plain As String = "毎日こつこつと努力している。友達と協力して活動に取り組んだ。" & vbCrLf & "学級のリーダーである。字を丁寧に書いた"
        Dim polite As String = "毎日こつこつと努力しています。友達と協力して活動に取り組みました。" & vbCrLf & "学級のリーダーです。字を丁寧に書きました"
        Dim toPolite As New PRJ_Sido.EndWordChangedDto With {.変換 = PRJ_Sido.EndWordChangedDto.変換種類.ですます調へ}
        Dim toPlain As New PRJ_Sido.EndWordChangedDto With {.変換 = PRJ_Sido.EndWordChangedDto.変換種類.である調へ}

        ' している becomes しています, 取り組んだ becomes 取り組みました, である becomes です and 書いた becomes 書きました. The
        ' reverse change restores the plain text exactly.
        Assert.Equal(polite, New PRJ_Sido.EndWordChanged(plain).getEndWordChanged(toPolite))
        Assert.Equal(plain, New PRJ_Sido.EndWordChanged(polite).getEndWordChanged(toPlain))
        ' Text already in the wanted style stays as it is.
        Assert.Equal(polite, New PRJ_Sido.EndWordChanged(polite).getEndWordChanged(toPolite))
        ' できた becomes できました, and a past ending in かった gets です added.
        Assert.Equal("進んで発表することができました。楽しかったです。", New PRJ_Sido.EndWordChanged("進んで発表することができた。楽しかった。").getEndWordChanged(toPolite))
    End Sub

    <Fact>
    Public Sub ModelSentenceIsStoredAndListedInItsCategory()
        Dim db As clsDB = NewDb()
        ' Add returns True when it stores a new sentence.
        Assert.True(ComDialog.clsBunrei.Add(db, TEACHER, 10, 1, "進んで手を挙げ、発表することができました。"))
        Assert.True(ComDialog.clsBunrei.Add(db, TEACHER, 10, 1, "友達に優しく接していました。"))
        ' The same sentence again, an empty one, another category and another teacher.
        Assert.False(ComDialog.clsBunrei.Add(db, TEACHER, 10, 1, "友達に優しく接していました。"))
        Assert.False(ComDialog.clsBunrei.Add(db, TEACHER, 10, 1, "  "))
        ' These rows go to category 40 and to another teacher, and the list below leaves them out.
        ComDialog.clsBunrei.Add(db, TEACHER, 40, 1, "道徳の文例")
        ComDialog.clsBunrei.Add(db, "102", 10, 1, "別の先生の文例")

        ' The list for this teacher, category 10 and 1 comes back in the order the sentences were
        ' added.
        Assert.Equal({"進んで手を挙げ、発表することができました。", "友達に優しく接していました。"}, ComDialog.clsBunrei.GetList(db, TEACHER, 10, 1).ToArray())
    End Sub

    <Fact>
    Public Sub ObservationNotesAreListedForTheClassNewestFirst()
        Dim db As clsDB = NewDb()
        ' X9 has no D_JIDO row in this class.
        PRJ_MimamoriNote.clsMimamoriNote.Add(db, New PRJ_MimamoriNote.MimamoriKiroku With {.JidoId = "J1", .KirokuDate = "2026/05/01", .Comment = "花壇の水やりを毎日続けた。"})
        PRJ_MimamoriNote.clsMimamoriNote.Add(db, New PRJ_MimamoriNote.MimamoriKiroku With {.JidoId = "J2", .KirokuDate = "2026/06/10", .Comment = "下級生に優しく声をかけた。"})
        PRJ_MimamoriNote.clsMimamoriNote.Add(db, New PRJ_MimamoriNote.MimamoriKiroku With {.JidoId = "X9", .KirokuDate = "2026/06/11", .Comment = "他のクラス"})

        ' The list holds only notes on the class's pupils, leaving X9 out, with J2's later
        ' KirokuDate first.
        Dim notes = PRJ_MimamoriNote.clsMimamoriNote.GetList(db, CLASS_ID)
        Assert.Equal({"J2", "J1"}, notes.Select(Function(n) n.JidoId).ToArray())
        ' notes(1) is J1's note, the older one.
        Assert.Equal("花壇の水やりを毎日続けた。", notes(1).Comment)
    End Sub

End Class
