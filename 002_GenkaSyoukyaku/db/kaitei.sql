-- Bundled rate file <exe dir>/改定/20120401償却率.mdb read by ModuleDB_Kaitei; read rates.sql first.
CREATE TABLE M_償却率 (耐用年数 INTEGER, 新定額法（償却率） DOUBLE, 新定率法（償却率） DOUBLE, 新定率法（改定償却率） DOUBLE, 新定率法（保証率） DOUBLE, "新定率H24(償却率)" DOUBLE, "新定率H24(改定償却率)" DOUBLE, "新定率H24(保証率)" DOUBLE);
INSERT INTO M_償却率 SELECT 耐用年数, 新定額法（償却率）, 新定率法（償却率）, 新定率法（改定償却率）, 新定率法（保証率）, "新定率H24(償却率)", "新定率H24(改定償却率)", "新定率H24(保証率)" FROM 償却率表;
