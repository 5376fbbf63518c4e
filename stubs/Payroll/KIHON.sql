-- Stand-in for the payroll host's KIHON.MDB (its masters, sample data), as SQLite: sqlite3 KIHON.MDB < KIHON.sql
CREATE TABLE 所属マスター (所属ID INT, 所属名 VARCHAR(50));
CREATE TABLE 配属マスター (配属ID INT, 配属名 VARCHAR(50));
INSERT INTO 所属マスター VALUES (1, '本社'), (2, '大阪支店');
INSERT INTO 配属マスター VALUES (1, '総務課'), (2, '経理課'), (3, '営業課');
