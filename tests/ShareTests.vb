Imports ComShare
Imports ComShare.CS

Public Class ShareTests

    <Fact>
    Public Sub ExlR1C1ToA1AddressesCellsAndRangesFromOne()
        ' Rows and columns count from 1: column 26 is Z and 27 rolls over to AA. The four-argument
        ' form joins two cells into a range, with column 28 as AB.
        Assert.Equal("C2", clsUtil.ExlR1C1ToA1(2, 3))
        Assert.Equal("Z1", clsUtil.ExlR1C1ToA1(1, 26))
        Assert.Equal("AA10", clsUtil.ExlR1C1ToA1(10, 27))
        Assert.Equal("A1:AB2", clsUtil.ExlR1C1ToA1(1, 1, 2, 28))
        ' 702 = 26 + 26 × 26 is the last two-letter column ZZ, so 703 starts the three-letter
        ' columns at AAA.
        Assert.Equal("ZZ", clsUtil.ExlC1toA(702))
        Assert.Equal("AAA", clsUtil.ExlC1toA(703))
    End Sub

    <Fact>
    Public Sub GfncNullCnvStrMakesAnSqlLiteral()
        ' The result is quoted and embedded quotes are doubled. Nothing, an empty string and
        ' DBNull all give the bare word NULL.
        Assert.Equal("'山田'", clsUtil.gfncNullCnvStr("山田"))
        Assert.Equal("'O''Brien'", clsUtil.gfncNullCnvStr("O'Brien"))
        Assert.Equal("NULL", clsUtil.gfncNullCnvStr(Nothing))
        Assert.Equal("NULL", clsUtil.gfncNullCnvStr(String.Empty))
        Assert.Equal("NULL", clsUtil.gfncNullCnvStr(DBNull.Value))
    End Sub

    <Fact>
    Public Sub GfncEmptyCnvIntShowsNothingForAnEmptyNumber()
        ' 0 and DBNull both show as empty, while gfncNullDefInt turns an empty string into 0.
        Assert.Equal(String.Empty, clsUtil.gfncEmptyCnvInt(0))
        Assert.Equal(String.Empty, clsUtil.gfncEmptyCnvInt(DBNull.Value))
        Assert.Equal("12", clsUtil.gfncEmptyCnvInt(12))
        Assert.Equal(0, clsUtil.gfncNullDefInt(""))
        Assert.Equal(3, clsUtil.gfncNullDefInt("3"))
    End Sub

    <Fact>
    Public Sub ViewpointCodeSplitsIntoParentAndChild()
        ' GetKanten combines parent 12 and child 3 into one code, and the two getters recover each
        ' part.
        Dim code As Integer = clsUtil.GetKanten(12, 3)
        Assert.Equal(12, clsUtil.GetPKanten(code))
        Assert.Equal(3, clsUtil.GetCKanten(code))
        ' A code with child 0 still yields its parent, here the value of 思考判断.
        Assert.Equal(clsCst.観点コード.思考判断, CType(clsUtil.GetPKanten(clsUtil.GetKanten(12, 0)), clsCst.観点コード))
    End Sub

    <Fact>
    Public Sub AliasesOfOneTermSystemHaveOneID()
        ' Aliases of one term system return the same ID, and 三学期制 returns 1.
        Assert.Equal("1", clsCst.学期制.三学期制.ToID)
        Assert.Equal(clsCst.学期制.三学期制.ToID, InputCharTypeExtend.ToID(clsCst.学期制._３学期制))
        Assert.Equal(clsCst.学期制.三学期制.ToID, clsCst.学期制.ノーマル.ToID)
        Assert.Equal(clsCst.学期制.二学期制.ToID, clsCst.学期制.二学期制１.ToID)
        Assert.Equal(clsCst.学期制.前後期制.ToID, clsCst.学期制.二学期制２.ToID)
        ' 二学期制２ shares the ID of 前後期制, yet 二学期制 and 前後期 differ.
        Assert.NotEqual(clsCst.学期制.二学期制.ToID, clsCst.学期制.前後期.ToID)
        Assert.Equal(clsCst.教科コード.図画工作.ToID, clsCst.教科コード.図工.ToID)
    End Sub

    <Fact>
    Public Sub SampleSentenceCategoryIDHasTwoPairsOfDigits()
        ' The two enum names give the same 4-character ID, and its first two digits are 30.
        Dim id As String = InputCharTypeExtend.ToID(clsCst.文例区分.成績処理_外国語活動の記録_所見)
        Assert.Equal(4, id.Length)
        Assert.Equal(id, clsCst.文例区分.外国語活動_所見.ToID)
        Assert.Equal(30, CInt(id.Substring(0, 2)))
    End Sub

    <Fact>
    Public Sub SchoolYearIsNamedByTheEraAtTheEndOfItsCalendarYear()
        ' 2019 is 令和 written 元, 2024 is 6, and 1988 is 昭和 63. Given the date 2019/04/30 as the
        ' second argument, the result is 平成.
        Dim g As New clsReiwa
        Assert.Equal("令和", g.GetGengoData(2019, "").GengoName)
        Assert.Equal("元", g.GetGengoData(2019, "").Wareki1)
        Assert.Equal("6", g.GetGengoData(2024, "").Wareki1)
        Assert.Equal("昭和", g.GetGengoData(1988, "").GengoName)
        Assert.Equal("63", g.GetGengoData(1988, "").Wareki1)
        Assert.Equal("平成", g.GetGengoData(2019, "2019/04/30").GengoName)
    End Sub

    <Fact>
    Public Sub PastedSpreadsheetCellLosesItsQuotes()
        ' The outer quotes are removed, doubled quotes become single, and a bare LF becomes CRLF.
        ' Unquoted text is returned unchanged.
        Assert.Equal("a""b" & Microsoft.VisualBasic.vbCrLf & "c", clsUtil.PasteTextHenkan("""a""""b" & Microsoft.VisualBasic.vbLf & "c"""))
        Assert.Equal("abc", clsUtil.PasteTextHenkan("abc"))
    End Sub

    <Fact>
    Public Sub ExcelColourIsTheNearestPaletteColour()
        ' The values are compared after CInt, since the function returns a non-Integer type.
        Assert.Equal(&H70000008, CInt(clsUtil.ExlColorChg(System.Drawing.Color.Black)))
        Assert.Equal(&H7000000A, CInt(clsUtil.ExlColorChg(System.Drawing.Color.Red)))
        Assert.Equal(&H7000000C, CInt(clsUtil.ExlColorChg(System.Drawing.Color.Blue)))
        Assert.Equal(&H70000016, CInt(clsUtil.ExlColorChg(System.Drawing.Color.FromArgb(190, 190, 190))))
    End Sub

    <Fact>
    Public Sub SavedSystemInfoIsReadBackAndKeepsTheOtherSettings()
        Dim file As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".settings")
        ' INI.FilePath is shared static state, so it is saved here and restored in Finally for
        ' later tests.
        Dim before As String = INI.FilePath
        Try
            ' The file starts with a comment line and two keys, none of them the one saved below.
            System.IO.File.WriteAllLines(file, {"# test", "DatabaseFile=data/k.db", "TeacherId=T001"})
            INI.FilePath = file
            ' A key absent from the file reads as an empty string.
            Assert.Equal(String.Empty, clsUtil.GetSystemInfo("KoumuIdUnRegistWarnning"))

            clsUtil.SaveSystemInfo("KoumuIdUnRegistWarnning", "1")
            ' The second save replaces the first, so the file holds 3 original lines plus 1 new
            ' line, 4 in all.
            clsUtil.SaveSystemInfo("KoumuIdUnRegistWarnning", "1")

            Assert.Equal("1", clsUtil.GetSystemInfo("KoumuIdUnRegistWarnning"))
            Assert.Equal("T001", INI.TeacherId)
            Dim lines As String() = System.IO.File.ReadAllLines(file)
            Assert.Equal(4, lines.Length)
            Assert.Equal("# test", lines(0))
            ' The relative data/k.db is returned as a rooted path ending in k.db.
            Assert.True(System.IO.Path.IsPathRooted(INI.DatabaseFile))
            Assert.EndsWith("k.db", INI.DatabaseFile)
        Finally
            INI.FilePath = before
            System.IO.File.Delete(file)
        End Try
    End Sub

End Class
