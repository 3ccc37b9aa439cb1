-- Schema of pictureview.db, worked out from the program's SQL. The build makes the database in
-- the output folder from this file when none is there.
-- WAL lets one connection write while another still reads (DeletePrev, mnuMakePrev_Click).
PRAGMA journal_mode=WAL;

CREATE TABLE picgroup (
    groupid     TEXT PRIMARY KEY,   -- the group's folder
    groupname   TEXT COLLATE RTRIM, -- compared ignoring trailing spaces, as Jet compares text
    groupdate   TEXT,               -- yyyyMMdd
    hidden_flag INTEGER DEFAULT 0   -- 1 leaves the group out of the list
);

CREATE TABLE picture (
    id        TEXT PRIMARY KEY,     -- the picture file's path
    previewid INTEGER,              -- preview.previewid, or NULL
    width     INTEGER,
    height    INTEGER,
    reserved  INTEGER DEFAULT 0,    -- import writes 0; nothing reads it
    comment   TEXT,
    groupid   TEXT                  -- picgroup.groupid
);

CREATE TABLE preview (
    previewid   INTEGER PRIMARY KEY,
    previewpath TEXT                -- the preview JPEG's path
);
