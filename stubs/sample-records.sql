-- Stand-in for the parts of the program that enter records, which this program does not hold:
-- a few records in project 001 of a library (one with an attachment, one in a sub-category) and a
-- bookmark in the bookmark folder 998. Apply it to a library's database as the README says.
INSERT INTO wj2 (bmc, wjfl, flsm, flsx, bkey) VALUES ('001', '01', '一年级', '01', '001sample01');
INSERT INTO wj1_001 (rqsj, wjfl, filenames, WJ1_I81, WJ1_C01, WJ1_C02, WJ1_C03, WJ1_C04)
    VALUES ('20260901080000001', '', 'files/20260901080000001_成绩单.txt', 1001, '张三', '男', '一班', '');
INSERT INTO wj1_001 (rqsj, wjfl, filenames, WJ1_I81, WJ1_C01, WJ1_C02, WJ1_C03, WJ1_C04)
    VALUES ('20260901080000002', '', '', 1002, '李四', '女', '一班', '');
INSERT INTO wj1_001 (rqsj, wjfl, filenames, WJ1_I81, WJ1_C01, WJ1_C02, WJ1_C03, WJ1_C04)
    VALUES ('20260901080000003', '01', '', 1003, '王五', '男', '二班', '一年级');
INSERT INTO wj1_998 (rqsj, wjfl, filenames, WJ1_I81, WJ1_C01, WJ1_C02, WJ1_C03, WJ1_C04, sq_bmc, sq_rqsj)
    VALUES ('20260901090000001', '', '', 1002, '李四', '女', '一班', '', '001', '20260901080000002');
