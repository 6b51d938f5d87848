-- スタブ（代替）: 店舗システムのデータベース（Oracle の代わりに PostgreSQL）のスキーマと見本データ。
DROP TABLE IF EXISTS tenpo, tanto, syohn, mixmt, toknm, tokbi, stokbi, msg;

-- 店舗マスタ
CREATE TABLE tenpo (
    kaisya  integer      NOT NULL,
    cd      integer      NOT NULL,
    nm      varchar(40)  NOT NULL,
    PRIMARY KEY (kaisya, cd)
);

-- 担当者マスタ（password 0 はパスワードなし）
CREATE TABLE tanto (
    kaisya   integer      NOT NULL,
    cd       bigint       NOT NULL,
    nm       varchar(40)  NOT NULL,
    level    integer      NOT NULL DEFAULT 0,
    password integer      NOT NULL DEFAULT 0,
    PRIMARY KEY (kaisya, cd)
);

-- 商品マスタ（店舗別、cd は JAN）
CREATE TABLE syohn (
    kaisya   integer       NOT NULL,
    tenpo    integer       NOT NULL,
    cd       bigint        NOT NULL,
    nm       varchar(50)   NOT NULL,
    ukin     numeric(7)    NOT NULL DEFAULT 0,
    dkin     numeric(9,2)  NOT NULL DEFAULT 0,
    delflag  integer       NOT NULL DEFAULT 0,
    PRIMARY KEY (kaisya, tenpo, cd)
);

-- ミックスマッチマスタ（店舗別）
CREATE TABLE mixmt (
    kaisya  integer      NOT NULL,
    tenpo   integer      NOT NULL,
    cd      integer      NOT NULL,
    nm      varchar(40)  NOT NULL,
    PRIMARY KEY (kaisya, tenpo, cd)
);

-- 特売名（特売ヘッダー）
CREATE TABLE toknm (
    kaisya   integer      NOT NULL,
    tenpo    integer      NOT NULL,
    cd       integer      NOT NULL,
    nm       varchar(50)  NOT NULL,
    strdate  integer      NOT NULL,
    enddate  integer      NOT NULL,
    strtime  integer      NOT NULL,
    endtime  integer      NOT NULL,
    tnmtno   integer      NOT NULL DEFAULT 0,
    pgmid    varchar(10),
    upddate  timestamp    NOT NULL DEFAULT now(),
    PRIMARY KEY (kaisya, tenpo, cd)
);

-- 特売明細
CREATE TABLE tokbi (
    kaisya   integer       NOT NULL,
    tenpo    integer       NOT NULL,
    cd       integer       NOT NULL,
    jan      bigint        NOT NULL,
    strdate  integer       NOT NULL,
    enddate  integer       NOT NULL,
    strtime  integer       NOT NULL,
    endtime  integer       NOT NULL,
    ukin     numeric(7)    NOT NULL DEFAULT 0,
    dkin     numeric(9,2)  NOT NULL DEFAULT 0,
    mix      integer       NOT NULL DEFAULT 0,
    taisyo   integer       NOT NULL DEFAULT 0,
    tnmtno   integer       NOT NULL DEFAULT 0,
    pgmid    varchar(10),
    upddate  timestamp     NOT NULL DEFAULT now(),
    delflag  integer       NOT NULL DEFAULT 0,   -- CSV の削除フラグ（明細の書込みで渡される）
    PRIMARY KEY (kaisya, tenpo, cd, jan)
);

-- 特売明細の第２テーブル（対象外 0 の明細だけが入る）
CREATE TABLE stokbi (LIKE tokbi INCLUDING ALL);

-- メッセージ
CREATE TABLE msg (
    no   integer       PRIMARY KEY,
    msg  varchar(200)  NOT NULL
);

INSERT INTO tenpo VALUES (1, 1, '本店'), (1, 2, '駅前店'), (1, 3, '港町店'), (2, 1, '別会社本店');

INSERT INTO tanto VALUES (1, 1, '山田　太郎', 1, 0), (1, 2, '佐藤　花子', 9, 1234), (1, 3, '鈴木　一郎', 1, 0);

INSERT INTO syohn VALUES
    (1, 1, 4901234567894, 'りんごジュース',   198, 120.50, 0),
    (1, 1, 4901234567900, '緑茶ペットボトル', 148,  80.00, 0),
    (1, 1, 4901234567917, '食パン６枚切',     168,  95.00, 0),
    (1, 1, 4901234567924, '廃番商品',         100,  50.00, 1),
    (1, 2, 4901234567894, 'りんごジュース',   188, 120.50, 0),
    (1, 2, 4901234567900, '緑茶ペットボトル', 138,  80.00, 0),
    (1, 3, 4901234567894, 'りんごジュース',   198, 120.50, 0);

INSERT INTO mixmt VALUES (1, 1, 1, '２個で３００円'), (1, 1, 2, '３個で５００円'), (1, 2, 1, '２個で２８０円');

INSERT INTO toknm VALUES (1, 1, 100, '歳末大売出し', 20261201, 20261231, 90000, 210000, 1, 'MT0580', now());
INSERT INTO tokbi VALUES (1, 1, 100, 4901234567894, 20261201, 20261231, 90000, 210000, 178, 120.50, 0, 0, 1, 'MT0580', now());
INSERT INTO stokbi VALUES (1, 1, 100, 4901234567894, 20261201, 20261231, 90000, 210000, 178, 120.50, 0, 0, 1, 'MT0580', now());

INSERT INTO msg VALUES
    (20, 'ファイルの書込みでエラーが発生しました。'),
    (21, '処理を取消しました。'),
    (22, 'ファイルの指定に誤りがあります。'),
    (23, '指定したファイルの種類が違います。'),
    (24, 'エラーリストを印字しています。'),
    (25, 'エラーリストの印字を終了しました。'),
    (26, 'エラーＣＳＶの書出し先を指定してください。'),
    (27, 'エラーＣＳＶの書出しを終了しました。'),
    (28, 'ＰＤＦの書出し先を指定してください。'),
    (29, 'ＰＤＦを書出しています。'),
    (90, '画面定義ファイルが読めません。定義を確認してください。');
