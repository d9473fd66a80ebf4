CREATE TABLE list (
    id INTEGER PRIMARY KEY AUTOINCREMENT,
    [有効] YESNO NOT NULL DEFAULT FALSE,
    [サーバ名] TEXT,
    [カテゴリ] TEXT,
    [http] TEXT,
    [ftp] TEXT,
    [ユーザID] TEXT,
    [パスワード] TEXT,
    [サーバルート] TEXT,
    [ローカルディレクトリ] TEXT,
    [キーワード] TEXT,
    [google] INTEGER,
    [yahoo] INTEGER,
    [msn] INTEGER,
    [累計] INTEGER,
    [前月] INTEGER,
    [当月] INTEGER
);
