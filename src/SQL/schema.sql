-- Tables of MT0520K (PostgreSQL). Unquoted names fold to lower case, as in the program's SQL. Re-runnable.
set client_min_messages = warning;
drop table if exists BAIHN_K, BAINM_K, SNAME, SYSTM, TAXMF, TENPO, BUMON, SYOHN;

-- 商品 (product); TENPO 0 holds the shared rows when SNAME 999/40 VALUE1 is not 0.
-- URITAX/SIRTAX: 0 外税, 1 内税, 2 非課税, 9 = as the department.
create table SYOHN (
  KAISYA int, TENPO int, CD bigint, NM varchar, BUMON int,
  TEIKA numeric, DKIN numeric, DKINS numeric, UKIN numeric, UKINS numeric, UKINS_K2 numeric,
  URITAX int, SIRTAX int, TAXNO int, TAXNO2 int, TAXNO_D int, DELDATE int,
  primary key (KAISYA, TENPO, CD));

-- 部門 (department)
create table BUMON (
  KAISYA int, CD int, NM varchar,
  URITAX int, SIRTAX int, TAXNO int, TAXNO2 int, TAXNO_D int,
  primary key (KAISYA, CD));

-- 店舗 (store)
create table TENPO (KAISYA int, CD int, NM varchar, primary key (KAISYA, CD));

-- 税率 (tax rate per tax code from STRDATE, RITU in percent)
create table TAXMF (KAISYA int, TAXNO int, STRDATE int, RITU numeric, primary key (KAISYA, TAXNO, STRDATE));

-- システム (HASU: rounding 0 truncate, 1 half up, 2 up)
create table SYSTM (KAISYA int primary key, HASU int);

-- その他名 (settings by MAIN/SUB)
create table SNAME (KAISYA int, MAIN int, SUB bigint, NM varchar, VALUE1 numeric, primary key (KAISYA, MAIN, SUB));

-- 予約売価変更 header
create table BAINM_K (
  KAISYA int, TENPO int, CD int, STRDATE int, NM varchar,
  SETDATE int, HENDATE int, KOSDATE int, KOSTIME int, TNMTNO int, PGMID varchar,
  primary key (KAISYA, TENPO, CD));

-- 予約売価変更 lines
create table BAIHN_K (
  KAISYA int, TENPO int, CD int, JAN bigint, STRDATE int,
  UKINS numeric, DKINS numeric, UKIN numeric, DKIN numeric,
  TAXNO int, TAXNO2 int, TAXNO_D int, UKINS_K2 numeric, UKIN_K2 numeric,
  SETDATE int, HENDATE int, KOSDATE int, KOSTIME int, TNMTNO int, PGMID varchar,
  primary key (KAISYA, TENPO, CD, JAN));
