-- Stand-in for the accounting program's database DB_KAIKEI.mdb (its path is ZaimuData, set in データの場所):
-- the tables and columns this program reads, with a few rows, and T_伝票, where 伝票作成 writes its vouchers. 事業区分 is M_施設経理区分.Code.
CREATE TABLE M_施設経理区分 (Code LONG PRIMARY KEY);
CREATE TABLE M_科目 (事業区分 LONG, 固定コード LONG, 科目コード LONG, 科目名 TEXT(50));
CREATE TABLE M_科目金額 (事業区分 LONG, 固定コード LONG, 期首残高 CURRENCY);
CREATE TABLE T_伝票 (事業区分 LONG, 伝票日付 DATETIME, 借方固定コード LONG, 借方科目コード LONG, 貸方固定コード LONG, 貸方科目コード LONG, 金額 CURRENCY, 摘要 TEXT(50));
INSERT INTO M_施設経理区分 VALUES (1),(2);
INSERT INTO M_科目 VALUES (1,110100,1110,'土地（基本財産）'),(1,110200,1120,'建物（基本財産）'),(1,120100,1210,'土地'),
  (1,120200,1220,'建物'),(1,120300,1230,'構築物'),(1,120400,1240,'機械及び装置'),(1,120500,1250,'車輌運搬具'),
  (1,120600,1260,'器具及び備品'),(1,121100,1310,'ソフトウェア'),(1,130100,2053,'国庫補助金等特別積立金'),(1,690200,6930,'減価償却費'),
  (1,690300,6940,'国庫補助金等特別積立金取崩額'),(1,800400,9190,'国庫補助金等特別積立金取崩額（除却等）'),(2,120200,1220,'建物'),(2,120600,1260,'器具及び備品');
INSERT INTO M_科目金額 VALUES (1,110100,30000000),(1,110200,120000000),(1,120500,2400000),(1,120600,850000),(2,120200,45000000),(2,120600,310000);
