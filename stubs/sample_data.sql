-- 会社 1 のサンプルデータ（Oracle のマスタの代わりに SQLite の mate.db へ入れる）
-- アイテム: サイズ区分 6（トップス）5 件、7（ボトムス）1 件、0（サイズなし）1 件
INSERT INTO BUMON VALUES (1,   1, 'Ｔシャツ',     6);
INSERT INTO BUMON VALUES (1,   2, 'ポロシャツ',   6);
INSERT INTO BUMON VALUES (1,  10, 'ブラウス',     6);
INSERT INTO BUMON VALUES (1,  11, 'ワイシャツ',   6);
INSERT INTO BUMON VALUES (1, 100, 'ジャケット',   6);
INSERT INTO BUMON VALUES (1, 200, 'スラックス',   7);
INSERT INTO BUMON VALUES (1, 300, '雑貨',         0);
-- サイズ: SUB 0 は区分の見出し
INSERT INTO SNAME VALUES (1, 6,  0, 'トップスサイズ');
INSERT INTO SNAME VALUES (1, 6,  1, 'SSサイズ');
INSERT INTO SNAME VALUES (1, 6,  2, 'Sサイズ');
INSERT INTO SNAME VALUES (1, 6,  3, 'Mサイズ');
INSERT INTO SNAME VALUES (1, 6,  4, 'Lサイズ');
INSERT INTO SNAME VALUES (1, 6,  5, 'LLサイズ');
INSERT INTO SNAME VALUES (1, 7,  0, 'ボトムスサイズ');
INSERT INTO SNAME VALUES (1, 7, 64, 'ウエスト64');
INSERT INTO SNAME VALUES (1, 7, 67, 'ウエスト67');
INSERT INTO SNAME VALUES (1, 7, 70, 'ウエスト70');
-- メッセージ
INSERT INTO MSGMST VALUES (16, 16, '開始コードが終了コードより大きくなっています。');
-- 文書管理連番の初期値
INSERT INTO PRINTSEQ VALUES (1, 0);
