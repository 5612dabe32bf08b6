-- The company database tables that ICModule reads, with the columns that its queries name.
create table icloca (locacode varchar(20));
create table glprojects (projdesc varchar(100));
create table icitems (itemcode varchar(20), ctrlcode varchar(20));
create table icitemgroup (itemgroup varchar(20));
create table icitemtype (itemtype varchar(20));
create table icitemctrl (ctrlcode varchar(20), ctrldesc varchar(100), iscancel int);
create table ictran (
    itemcode varchar(20), locacode varchar(20), vochtype varchar(10),
    qty numeric(18, 4), drcrsign int, costamnt numeric(18, 4), costqty numeric(18, 4),
    stcktran int, iscancel int
);
create table icitemrate (itemcode varchar(20), currency varchar(10), costrate numeric(18, 4));

-- Calcdiv(amount, quantity): amount divided by quantity, 0 when the quantity is 0, null when
-- either is null. It lives in the schema that sServerUid names.
create schema dbo;
create function dbo.calcdiv(amount numeric, quantity numeric) returns numeric
    language sql immutable strict
    as 'select case when quantity = 0 then 0 else amount / quantity end';
