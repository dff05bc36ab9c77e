delete from menutype; delete from menuitem; delete from matlist; delete from matusage; delete from xxcode; delete from orderi;
insert into menutype values (1, '飯類', '大碗', '中碗', '小碗'), (2, '麵類', '單點', '', ''), (3, '空類', 'a', 'b', 'c'), (2101, '附餐', '', '', '');
insert into menuitem (typeno, itemno, itemname, price1, price2, price3, itemcode, itemtype) values
    (1, 1, '雞腿飯', 100, 90, 0.01, 'A01', 'S1'), (1, 2, '排骨飯', 95, 85, 80, 'A02', ''), (2, 1, '牛肉麵', 120, 110, 0.01, 'B01', '');
insert into menuitem (typeno, itemno, itemname, itemcode, remark) values (2101, 1, '紅茶', 'C01', '雞腿飯');
insert into matlist (matno, mattype, matname, matprice, remark) values ('M03', '蔬菜', 'Cabbage', 5, '');
insert into matlist (matno, mattype, matname, matunit, matprice, remark) values
    ('M01', '肉類', 'Chicken', '支', 30, ''), ('M02', '肉類', 'Beef', '片', 25, ''), ('M04', '肉類', 'Old', 'g', 1, 'XX');
insert into xxcode values ('MatType', '1', '肉類'), ('MATTYPE', '2', '蔬菜');
insert into matusage (itemname, matname, uqty1, uqty2, uqty3, remark) values
    ('雞腿飯', 'Chicken', 0.2, 0.3, 0, ''), ('排骨飯', 'Beef', 1, 0.8, 0, ''), ('舊品', 'Chicken', 1, 0, 0, '');
insert into orderi values ('2016-08-02', '雞腿飯', '1', 10), ('2016-08-03', '雞腿飯', '2', 4), ('2016-09-03', '雞腿飯', '1', 99);
