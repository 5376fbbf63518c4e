-- Stand-in for the payroll host's KYUUYO.MDB (business data and the year-end adjustment 年調 of the current
-- payroll year, sample data), as SQLite: sqlite3 KYUUYO.MDB < KYUUYO.sql. The program itself adds 年調.配偶者控除
-- (FormMain, at start-up) when it is missing, as it is here. 打出区分: 1 hired in the year, 2 retired.
CREATE TABLE 事業所データ (事業所名 VARCHAR(100), 住所１ VARCHAR(100), 住所２ VARCHAR(100), 電話番号 VARCHAR(20),
  現在年度 INT, 現在月 INT);
CREATE TABLE 年調 (職員ID INT, 所属ID INT, 配属ID INT, 所属名 VARCHAR(50), 打出区分 INT DEFAULT 0, 生年年号 VARCHAR(1),
  総支払額 INT DEFAULT 0, 給与控除後 INT DEFAULT 0, 各種控除計 INT DEFAULT 0, 年税額 INT DEFAULT 0, 差引年税額 INT DEFAULT 0,
  特別減税額 INT DEFAULT 0, 特減差引年税額 INT DEFAULT 0, 源泉所得税計 INT DEFAULT 0, 社保控除計 INT DEFAULT 0,
  社保申告分 INT DEFAULT 0, 小規模共済 INT DEFAULT 0, 生命保険控除 INT DEFAULT 0, 損害保険控除 INT DEFAULT 0,
  特別配偶控除 INT DEFAULT 0, 特別配偶合計所得 INT DEFAULT 0, 基礎控除額 INT DEFAULT 0, 所得金額調整控除額 INT DEFAULT 0,
  住宅控除 INT DEFAULT 0, 長期損害保険料 INT DEFAULT 0, 新生命保険料 INT DEFAULT 0, 旧生命保険料 INT DEFAULT 0,
  介護医療保険料 INT DEFAULT 0, 新個人年金保険料 INT DEFAULT 0, 個人年金控除 INT DEFAULT 0,
  前職総支給額 INT DEFAULT 0, 前職所得税 INT DEFAULT 0, 前職社保控除 INT DEFAULT 0, 摘要欄１ VARCHAR(100) DEFAULT '',
  摘要欄２ VARCHAR(100) DEFAULT '', 居住借入金残高 INT DEFAULT 0, 居住開始年月日 DATETIME, 居住区分_1 INT DEFAULT 0,
  住居特定_1 INT DEFAULT 0, 増改築借入金残高 INT DEFAULT 0, 増改築居住年月日 DATETIME, 居住区分_2 INT DEFAULT 0,
  住居特定_2 INT DEFAULT 0);
INSERT INTO 事業所データ VALUES ('株式会社サンプル商事', '東京都千代田区丸の内１－１－１', 'サンプルビル５階', '03-1234-5678', 2026, 12);
INSERT INTO 年調 (職員ID, 所属ID, 配属ID, 所属名, 生年年号, 総支払額, 給与控除後, 各種控除計, 年税額, 差引年税額, 特減差引年税額,
  源泉所得税計, 社保控除計, 生命保険控除, 損害保険控除, 基礎控除額, 新生命保険料)
  VALUES (1, 1, 1, '本社', 'S', 6200000, 4520000, 2440000, 112800, 112800, 112800, 118000, 905000, 40000, 5000, 480000, 80000);
INSERT INTO 年調 (職員ID, 所属ID, 配属ID, 所属名, 生年年号, 総支払額, 給与控除後, 各種控除計, 年税額, 差引年税額, 特減差引年税額,
  源泉所得税計, 社保控除計, 生命保険控除, 基礎控除額, 新生命保険料)
  VALUES (2, 1, 2, '本社', 'H', 3600000, 2440000, 1040000, 71400, 71400, 71400, 74000, 530000, 30000, 480000, 40000);
INSERT INTO 年調 (職員ID, 所属ID, 配属ID, 所属名, 打出区分, 生年年号, 総支払額, 給与控除後, 各種控除計, 源泉所得税計, 社保控除計)
  VALUES (3, 2, 3, '大阪支店', 2, 'S', 4500000, 3160000, 650000, 96000, 650000);
INSERT INTO 年調 (職員ID, 所属ID, 配属ID, 所属名, 打出区分, 生年年号, 総支払額, 給与控除後, 各種控除計, 年税額, 差引年税額,
  特減差引年税額, 源泉所得税計, 社保控除計, 基礎控除額, 前職総支給額, 前職所得税, 前職社保控除)
  VALUES (5, 1, 3, '本社', 1, 'H', 2640000, 1768000, 865000, 46000, 46000, 46000, 14000, 385000, 480000, 1100000, 28000, 160000);
