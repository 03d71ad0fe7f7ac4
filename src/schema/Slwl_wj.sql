-- A local library's Slwl_wj.sdf.
-- wj5 projects (998 is the bookmark folder); wj1b the fields of the records; wj1_<bmc> the records
-- of a project (key rqsj, category wjfl, attachments filenames, one column per wj1b field; a
-- bookmark in wj1_998 names its source by sq_bmc and sq_rqsj); wj2 the categories of a project;
-- wj1d the Excel templates of a project and ybwj the template files themselves.
CREATE TABLE wj5 (
    bmc NVARCHAR(20) PRIMARY KEY,
    xmmc NVARCHAR(100) NOT NULL DEFAULT '',
    XmQx_i INTEGER NOT NULL DEFAULT 3
);
INSERT INTO wj5 (bmc, xmmc, XmQx_i) VALUES ('001', '学生档案', 3);
INSERT INTO wj5 (bmc, xmmc, XmQx_i) VALUES ('998', '书签', 3);

CREATE TABLE wj1b (
    sx_zd NVARCHAR(30) PRIMARY KEY,
    sx_mc NVARCHAR(50) NOT NULL DEFAULT '',
    sx_xh INTEGER NOT NULL DEFAULT 0
);
INSERT INTO wj1b (sx_zd, sx_mc, sx_xh) VALUES ('WJ1_I81', '学号', 1);
INSERT INTO wj1b (sx_zd, sx_mc, sx_xh) VALUES ('WJ1_C01', '姓名', 2);
INSERT INTO wj1b (sx_zd, sx_mc, sx_xh) VALUES ('WJ1_C02', '性别', 3);
INSERT INTO wj1b (sx_zd, sx_mc, sx_xh) VALUES ('WJ1_C03', '班级', 4);
INSERT INTO wj1b (sx_zd, sx_mc, sx_xh) VALUES ('WJ1_C04', '备注', 5);

CREATE TABLE wj1_001 (
    rqsj NVARCHAR(30) PRIMARY KEY,
    wjfl NVARCHAR(40) NOT NULL DEFAULT '',
    filenames NVARCHAR(1000) NOT NULL DEFAULT '',
    WJ1_I81 INTEGER,
    WJ1_C01 NVARCHAR(100) NOT NULL DEFAULT '',
    WJ1_C02 NVARCHAR(100) NOT NULL DEFAULT '',
    WJ1_C03 NVARCHAR(100) NOT NULL DEFAULT '',
    WJ1_C04 NVARCHAR(255) NOT NULL DEFAULT ''
);
CREATE TABLE wj1_998 (
    rqsj NVARCHAR(30) PRIMARY KEY,
    wjfl NVARCHAR(40) NOT NULL DEFAULT '',
    filenames NVARCHAR(1000) NOT NULL DEFAULT '',
    WJ1_I81 INTEGER,
    WJ1_C01 NVARCHAR(100) NOT NULL DEFAULT '',
    WJ1_C02 NVARCHAR(100) NOT NULL DEFAULT '',
    WJ1_C03 NVARCHAR(100) NOT NULL DEFAULT '',
    WJ1_C04 NVARCHAR(255) NOT NULL DEFAULT '',
    sq_bmc NVARCHAR(20) NOT NULL DEFAULT '',
    sq_rqsj NVARCHAR(30) NOT NULL DEFAULT ''
);

CREATE TABLE wj2 (
    bmc NVARCHAR(20) NOT NULL,
    wjfl NVARCHAR(40) NOT NULL DEFAULT '',
    flsm NVARCHAR(100) NOT NULL DEFAULT '',
    flsx NVARCHAR(40) NOT NULL DEFAULT '',
    bkey NVARCHAR(40) NOT NULL,
    PRIMARY KEY (bmc, bkey)
);
INSERT INTO wj2 (bmc, wjfl, flsm, flsx, bkey) VALUES ('001', '', '不分类型', '', '001root');
INSERT INTO wj2 (bmc, wjfl, flsm, flsx, bkey) VALUES ('001', 'zzzzzz', '废纸篓', 'zzzzzz', '001wastebasket');
INSERT INTO wj2 (bmc, wjfl, flsm, flsx, bkey) VALUES ('998', '', '不分类型', '', '998root');
INSERT INTO wj2 (bmc, wjfl, flsm, flsx, bkey) VALUES ('998', 'zzzzzz', '废纸篓', 'zzzzzz', '998wastebasket');

CREATE TABLE wj1d (
    ybbh INTEGER NOT NULL,
    ybmc NVARCHAR(100) NOT NULL DEFAULT '',
    ybgs NVARCHAR(1000) NOT NULL DEFAULT '',
    uniquekey NVARCHAR(40) NOT NULL DEFAULT '',
    bmc NVARCHAR(20) NOT NULL,
    PRIMARY KEY (bmc, ybbh)
);
CREATE TABLE ybwj (
    bmc NVARCHAR(20) NOT NULL,
    ybname NVARCHAR(100) NOT NULL,
    ybfile IMAGE,
    ybtime DATETIME,
    PRIMARY KEY (bmc, ybname)
);
