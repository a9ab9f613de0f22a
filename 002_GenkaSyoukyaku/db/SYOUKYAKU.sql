-- SYOUKYAKU.MDB as ModuleDB_Update leaves it (the H24 rate columns are added on first start); read rates.sql first.
CREATE TABLE M_基本情報 (Code LONG PRIMARY KEY, 法人名 TEXT(50), 施設名 TEXT(50), 処理年度 INTEGER, 期首月 INTEGER, 期首日 INTEGER, 期末月 INTEGER, 期末日 INTEGER, 年表示 INTEGER, 個別計算 BIT NOT NULL DEFAULT 0, 償却方法 INTEGER, 計算種別 INTEGER, 端数処理 INTEGER, 財務連結 BIT NOT NULL DEFAULT 0, 補助金計算式 INTEGER);
CREATE TABLE M_区分 (Code LONG PRIMARY KEY, 区分名 TEXT(50), 期首計算済み BIT NOT NULL DEFAULT 0);
CREATE TABLE M_科目 (Code LONG PRIMARY KEY, 資産コード INTEGER, 区分 INTEGER, 名称コード INTEGER, 表示名称 TEXT(50), 集計先コード LONG, 償却種類 INTEGER, 使用 BIT NOT NULL DEFAULT 0);
CREATE TABLE M_区分情報 (経理区分 LONG, 科目Code LONG, 財務コード LONG, 財務科目コード LONG, 期首残高 CURRENCY);
CREATE TABLE M_資産 (Code LONG PRIMARY KEY, 科目コード LONG, 表示順番 LONG, 経理区分 LONG, 名称 TEXT(50), Memo TEXT(255), 取得年月日 DATETIME, 分類 INTEGER, 数量 LONG, 単位 INTEGER, 償却方法 INTEGER, 残存割合 INTEGER, 計算方法 INTEGER, 耐用年数 INTEGER, 償却率 DOUBLE, 取得価額 CURRENCY, 取得補助金額 CURRENCY, 期首残高 CURRENCY, 補助金期首残 CURRENCY, 当期償却費 CURRENCY, 補助金当期償却費 CURRENCY, 減価償却費 CURRENCY, 補助金償却費 CURRENCY, 手動設定 BIT NOT NULL DEFAULT 0, 除売済み BIT NOT NULL DEFAULT 0, 平成19年処理 INTEGER, 残存到達１円 INTEGER, 休眠資産 INTEGER, 供用開始日 DATETIME);
CREATE TABLE M_増減履歴 (資産コード LONG, 減少処理日 DATETIME, 減少事由コード INTEGER);
CREATE TABLE M_単位 (Code LONG PRIMARY KEY, 単位 TEXT(10));
CREATE TABLE M_財務固定コード (Code LONG PRIMARY KEY, 財務固定コード LONG, 財務科目コード LONG, 新会計 INTEGER);
CREATE TABLE M_償却率 (耐用年数 INTEGER, 定額法 DOUBLE, 定率法 DOUBLE, 新定額法（償却率） DOUBLE, 新定率法（償却率） DOUBLE, 新定率法（改定償却率） DOUBLE, 新定率法（保証率） DOUBLE);
CREATE TABLE M_拠点区分 (拠点ID INTEGER, 拠点名 TEXT(50));
CREATE INDEX IDX_M_拠点区分 ON M_拠点区分 (拠点ID);
CREATE TABLE M_拠点区分明細 (拠点ID INTEGER, 区分ID INTEGER);
CREATE INDEX IDX_M_拠点区分明細 ON M_拠点区分明細 (拠点ID, 区分ID);
CREATE TABLE R_償還補助金 (拠点ID INTEGER, 処理年度 INTEGER, 期首金額 CURRENCY, 当期増加額 CURRENCY, 当期減少額 CURRENCY, 期末金額 CURRENCY);
CREATE TABLE RPT_管理台帳 (ID LONG, 資産コード INTEGER, 名称コード_1 INTEGER, 種類名称_1 TEXT(50), 名称コード_2 INTEGER, 種類名称_2 TEXT(50), 科目コード_1 LONG, 科目コード_2 LONG, 名称 TEXT(50), 数量 LONG, 耐用年数 LONG, 摘要 TEXT(255));
CREATE TABLE RPT_集計表 (ID LONG, 資産コード INTEGER, 名称コード LONG, 種類名称 TEXT(50), 区分コード LONG, 区分名 TEXT(50), 期首残高 CURRENCY, 増加額 CURRENCY, 減少額 CURRENCY, 期末残高 CURRENCY, 償却累計 CURRENCY, 帳簿価額 CURRENCY, 補助金帳簿価額 CURRENCY, 拠点ID LONG, 拠点名 TEXT(50), 期首補助金残高 CURRENCY, 増加補助金額 CURRENCY, 減少補助金額 CURRENCY, 期末補助金残高 CURRENCY, 償却累計補助金 CURRENCY, 当期償却費 CURRENCY, 補助金当期償却費 CURRENCY);
CREATE TABLE M_管理 (Code LONG);
CREATE TABLE M_市町村 (Code LONG);
CREATE TABLE M_配置先 (Code LONG);
CREATE VIEW Q_科目印刷 AS
SELECT M_科目.Code AS 式Code, M_科目.資産コード AS "M_科目.資産コード", M_科目.名称コード AS "M_科目.名称コード", M_科目.表示名称 AS "M_科目.表示名称", NULL AS "M_科目_1.名称コード", NULL AS "M_科目_1.表示名称", M_科目.Code AS "M_科目.Code", NULL AS "M_科目_1.Code", M_科目.償却種類 AS 償却種類 FROM M_科目 WHERE M_科目.区分 = 1
UNION ALL
SELECT M_科目_1.Code, M_科目.資産コード, M_科目.名称コード, M_科目.表示名称, M_科目_1.名称コード, M_科目_1.表示名称, M_科目.Code, M_科目_1.Code, M_科目.償却種類 FROM M_科目 INNER JOIN M_科目 AS M_科目_1 ON M_科目_1.集計先コード = M_科目.Code WHERE M_科目.区分 = 1;
INSERT INTO M_単位 VALUES (1,'台'),(2,'個'),(3,'式'),(4,'件'),(5,'枚'),(6,'本'),(7,'組'),(8,'基'),(9,'棟'),(10,'点');
INSERT INTO M_財務固定コード VALUES (1,690200,6930,1),(2,130100,2053,1),(3,690300,6940,1),(4,800400,9190,1);
INSERT INTO M_償却率 SELECT 耐用年数, 定額法, 定率法, 新定額法（償却率）, 新定率法（償却率）, 新定率法（改定償却率）, 新定率法（保証率） FROM 償却率表;
