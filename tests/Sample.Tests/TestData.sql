-- The tests' own rows, loaded after src/Web/Sample.sql: 30 examinees in 総務部 and 3 in 営業部,
-- all of them at examination K1, two of them (E31, E32) at K2 and K3 too, and none at K4.
DELETE FROM T0001;
DELETE FROM T0002;
DELETE FROM T0003;
INSERT INTO T0002 VALUES ('K3', '2022-06-01'), ('K1', '2020-06-01'), ('K2', '2021-06-01'), ('K4', '2023-06-01');
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 33)
INSERT INTO T0001 SELECT printf('E%02d', i), CASE WHEN i <= 30 THEN '総務部' ELSE '営業部' END,
  '社員' || i, 'しゃいん' || i, 'A', i % 2, printf('1980-01-%02d', i % 28 + 1) FROM n;
INSERT INTO T0003 (社員番号, 診察番号, 身長, 医師コメント) SELECT 社員番号, 'K1', 160.5, '初回' FROM T0001;
INSERT INTO T0003 (社員番号, 診察番号, 身長, 医師コメント) VALUES
  ('E31', 'K2', 171.5, '二回目'), ('E32', 'K2', 172.5, '二回目'), ('E31', 'K3', 181.5, '三回目'), ('E32', 'K3', 182.5, '三回目');
