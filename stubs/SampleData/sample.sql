-- Sample data standing in for what the main program's class and pupil registration would have
-- entered: one school year (2026, current, three terms), one class teacher, one class (4年1組)
-- with six pupils, some with and some without a school-affairs linkage number (RenkeiNo), one
-- transferred out (TenFlg = 1). Loaded into a new database by the start (--sample <file>).

INSERT INTO M_NENDO (Nendo, GakoNm, Gakisei, CurrentFlg) VALUES (2026, 'さくら市立さくら小学校', 1, 1);

-- TeacherKbn 0 = class teacher (学級担任).
INSERT INTO M_TEACHER (TeacherId, TeacherNm, TeacherKbn, NiniHanei) VALUES ('101', '山田 花子', 0, 0);

-- ClassKbn 0 = home class (学級).
INSERT INTO M_CLASS (ClassId, Nendo, Nen, Kumi, ClassKbn, NenkanHyojiFlg, DelFlg) VALUES ('2026-0401', 2026, 4, '1', 0, 1, 0);
INSERT INTO M_TEACHER_CLASS (TeacherId, ClassId, TeacherKbn) VALUES ('101', '2026-0401', 0);

-- Sex 1 = boy, 2 = girl.
INSERT INTO D_JIDO (JidoId, ClassId, MeiboNo, HonsekiMeiboNo, SyusekiNo, Name, Kana, Sex, RenkeiNo, TenFlg) VALUES
 ('2026040101', '2026-0401', 1, 1, '20190101', '青木 大翔', 'あおき ひろと', 1, 'K0001', 0),
 ('2026040102', '2026-0401', 2, 2, '20190102', '石井 結衣', 'いしい ゆい', 2, 'K0002', 0),
 ('2026040103', '2026-0401', 3, 3, '20190103', '上田 蓮', 'うえだ れん', 1, '', 0),
 ('2026040104', '2026-0401', 4, 4, '20190104', '江口 陽菜', 'えぐち ひな', 2, 'K0004', 0),
 ('2026040105', '2026-0401', 5, 5, '20190105', '大野 湊', 'おおの みなと', 1, '', 1),
 ('2026040106', '2026-0401', 6, 6, '20190106', '加藤 芽依', 'かとう めい', 2, '', 0);
