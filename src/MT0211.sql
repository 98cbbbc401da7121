-- Tables of the order screen: order lines (発注), product master (商品), supplier master (仕入先).
-- The screen reads the order lines by column position (SELECT *): keep the column order.
CREATE TABLE IF NOT EXISTS HACYU (
    KAISYA   integer NOT NULL,                -- 0 会社
    S_DATE   integer NOT NULL,                -- 1 発注日 yyyymmdd
    TENPO    integer NOT NULL,                -- 2 店
    KUBN     integer NOT NULL DEFAULT 0,      -- 3 区分
    SIIRE    integer NOT NULL,                -- 4 仕入先
    DENP     integer NOT NULL,                -- 5 伝票番号
    GYO      integer NOT NULL,                -- 6 行
    NDATE    integer NOT NULL DEFAULT 0,      -- 7 納品日付
    ITAK     integer NOT NULL DEFAULT 0,      -- 8 委託
    TOKUBAI  integer NOT NULL DEFAULT 0,      -- 9 特売
    TANTO    integer NOT NULL DEFAULT 0,      -- 10 担当
    BUMON    integer NOT NULL DEFAULT 0,      -- 11 部門
    JAN      bigint  NOT NULL,                -- 12 商品コード
    MEMO1    varchar(40) NOT NULL DEFAULT '', -- 13 備考1
    SENDDATE integer NOT NULL DEFAULT 0,      -- 14 送信日 (0: 未送信)
    HAHOU    integer NOT NULL DEFAULT 0,      -- 15 発注方法 0 伝票, 1 JCA, 2 FAX
    UPD_DATE integer NOT NULL DEFAULT 0,      -- 16 更新日
    KOSU     numeric NOT NULL DEFAULT 0,      -- 17 数量
    UPD_TIME integer NOT NULL DEFAULT 0,      -- 18 更新時刻
    UPD_PGM  varchar(10) NOT NULL DEFAULT '', -- 19 更新プログラム
    UKINS    numeric NOT NULL DEFAULT 0,      -- 20 売価
    UKEI     numeric NOT NULL DEFAULT 0,      -- 21 売価合計
    DKINS    numeric NOT NULL DEFAULT 0,      -- 22 原価
    DKEI     numeric NOT NULL DEFAULT 0,      -- 23 原価合計
    PRIMARY KEY (KAISYA, S_DATE, TENPO, KUBN, SIIRE, DENP, GYO)
);

CREATE TABLE IF NOT EXISTS SYOHN (
    KAISYA integer NOT NULL,
    TENPO  integer NOT NULL,
    CD     bigint  NOT NULL,
    NM     varchar(40) NOT NULL,
    PRIMARY KEY (KAISYA, TENPO, CD)
);

CREATE TABLE IF NOT EXISTS SIIRE (
    KAISYA integer NOT NULL,
    CD     integer NOT NULL,
    NM     varchar(40) NOT NULL,
    PRIMARY KEY (KAISYA, CD)
);
