-- MT2332 メーカー別仕入詳細表: the tables the program and its common components read.
-- The original database is Oracle; this schema is the PostgreSQL stand-in's.

-- システムマスタ：期首月（1～12）と締日（31 = 月末）
CREATE TABLE systm (
    kaisya  integer PRIMARY KEY,
    hajime  integer NOT NULL,
    sime    integer NOT NULL
);

-- 店舗マスタ
CREATE TABLE tenpo (
    kaisya    integer NOT NULL,
    tenpo     integer NOT NULL,
    tenpo_nm  varchar(40) NOT NULL,
    PRIMARY KEY (kaisya, tenpo)
);

-- メーカーマスタ
CREATE TABLE maker (
    kaisya    integer NOT NULL,
    maker     integer NOT NULL,
    maker_nm  varchar(40) NOT NULL,
    PRIMARY KEY (kaisya, maker)
);

-- メッセージ（FncGET_MSG）
CREATE TABLE msgmf (
    msg_no    integer PRIMARY KEY,
    msg_text  varchar(200) NOT NULL
);

-- 日別仕入（仕入 SIR_、返品 SIR_H_、値引 SIR_N_、売価変更 SIR_B_）
CREATE TABLE sirzm (
    sir_date    integer NOT NULL,
    tenpo       integer NOT NULL,
    dbnri       integer NOT NULL DEFAULT 0,
    bunri       integer NOT NULL DEFAULT 0,
    bumon       integer NOT NULL DEFAULT 0,
    siire       integer NOT NULL DEFAULT 0,
    maker       integer NOT NULL,
    class       integer NOT NULL DEFAULT 0,
    syohin      bigint  NOT NULL DEFAULT 0,
    sir_kosu    numeric(12) NOT NULL DEFAULT 0,
    sir_ukei    numeric(14) NOT NULL DEFAULT 0,
    sir_dkei    numeric(14) NOT NULL DEFAULT 0,
    sir_h_kosu  numeric(12) NOT NULL DEFAULT 0,
    sir_h_ukei  numeric(14) NOT NULL DEFAULT 0,
    sir_h_dkei  numeric(14) NOT NULL DEFAULT 0,
    sir_n_kosu  numeric(12) NOT NULL DEFAULT 0,
    sir_n_ukei  numeric(14) NOT NULL DEFAULT 0,
    sir_n_dkei  numeric(14) NOT NULL DEFAULT 0,
    sir_b_kosu  numeric(12) NOT NULL DEFAULT 0,
    sir_b_ukei  numeric(14) NOT NULL DEFAULT 0,
    sir_b_dkei  numeric(14) NOT NULL DEFAULT 0
);
CREATE INDEX sirzm_idx_1 ON sirzm (sir_date, tenpo, maker);

INSERT INTO msgmf (msg_no, msg_text) VALUES
 (15, '該当するデータがありません。'),
 (17, '入力内容に誤りがあります。確認してください。'),
 (20, 'ファイルの書き込み中にエラーが発生しました。'),
 (21, '処理をキャンセルしました。'),
 (22, '上書きを中止しました。'),
 (23, '上書きを中止しました。'),
 (24, '印刷中です。しばらくお待ちください。'),
 (25, '印刷が終了しました。'),
 (26, 'ＣＳＶファイルを書き出します。'),
 (27, 'ＣＳＶファイルの書き出しが終了しました。'),
 (28, 'ＰＤＦファイルを作成します。'),
 (29, 'ＰＤＦファイルを作成しています。'),
 (37, 'データを抽出しています。しばらくお待ちください。'),
 (90, '画面定義ファイルを読み込めませんでした。');
