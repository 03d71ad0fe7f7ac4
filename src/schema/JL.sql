-- The data set's archive JL.sdf: one row per library.
-- xxkbh number, xxkmc name, xxklj folder, DaType_n 0 server / 1 local, XxkPurpose_i what the library
-- is for, XxkQx_i the user's access (1 full), sqllj the server's connection string (DaType_n 0).
CREATE TABLE wj8 (
    xxkbh INTEGER PRIMARY KEY,
    xxkmc NVARCHAR(100) NOT NULL DEFAULT '',
    xxklj NVARCHAR(255) NOT NULL DEFAULT '',
    DaType_n INTEGER NOT NULL DEFAULT 1,
    XxkPurpose_i INTEGER NOT NULL DEFAULT 0,
    XxkQx_i INTEGER NOT NULL DEFAULT 1,
    sqllj NVARCHAR(255) NOT NULL DEFAULT ''
);
