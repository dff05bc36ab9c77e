-- Tables and columns AP111 reads or writes.
create table menutype (
    typeno integer,
    typename text,
    price1cap text,
    price2cap text,
    price3cap text
);

create table menuitem (
    rno serial primary key,
    typeno integer,
    itemno integer,
    itemname text,
    price1 numeric,
    price2 numeric,
    price3 numeric,
    itemcode text,
    itemtype text,
    remark text,
    ctrlflag text,
    kptype text,
    imgfile text
);

create table matlist (
    rno serial primary key,
    matno text,
    mattype text,
    matname text,
    matunit text,
    matprice numeric,
    remark text,
    filedate date,
    upddate date
);

create table matusage (
    rno serial primary key,
    itemname text,
    matname text,
    uqty1 numeric,
    uqty2 numeric,
    uqty3 numeric,
    remark text
);

create table xxcode (
    codetype text,
    code text,
    dscp text
);

create table orderi (
    orderdate date,
    itemname text,
    pricetype text,
    qty numeric
);
