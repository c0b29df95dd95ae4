-- Sample data for trying MT0520K (load after src/SQL/schema.sql): company 1, stores 1-3, departments 10/20/30,
-- 11 products (one deleted) in stores 1-3 and in TENPO 0 (the shared rows read when SNAME 999/40 VALUE1 is not 0).
truncate SYOHN, BUMON, TENPO, TAXMF, SYSTM, SNAME, BAINM_K, BAIHN_K;

insert into TENPO (KAISYA, CD, NM) values (1, 1, '本店'), (1, 2, '駅前店'), (1, 3, '郊外店');

-- Tax classes: 0 外税, 1 内税, 2 非課税 (9 on a product = as its department).
insert into BUMON (KAISYA, CD, NM, URITAX, SIRTAX, TAXNO, TAXNO2, TAXNO_D) values
  (1, 10, '食品', 0, 0, 1, 2, 1), (1, 20, '日用品', 1, 0, 2, 0, 2), (1, 30, 'ギフト', 2, 2, 2, 0, 2);

insert into TAXMF (KAISYA, TAXNO, STRDATE, RITU) values (1, 1, 20190101, 8), (1, 2, 20190101, 10);

insert into SYSTM (KAISYA, HASU) values (1, 0);

insert into SNAME (KAISYA, MAIN, SUB, NM, VALUE1) values
  (1, 999, 40, '商品更新店番', 0), (1, 999, 60, '定価の価格区分', 0), (1, 999, 65, '値引き端数処理', 0);

insert into SYOHN (KAISYA, TENPO, CD, NM, BUMON, TEIKA, DKIN, DKINS, UKIN, UKINS, UKINS_K2,
                   URITAX, SIRTAX, TAXNO, TAXNO2, TAXNO_D, DELDATE)
select 1, t, p.* from generate_series(0, 3) t, (values
  (4901234500105,'牛乳 1L',10,238,150,162,198,213,217,0,0,1,2,1,0),
  (4901234500204,'食パン 6枚切',10,180,100,108,158,170,173,0,0,1,2,1,0),
  (4901234500303,'たまご 10個',10,268,180,194,238,257,261,0,0,1,2,1,0),
  (4901234500402,'緑茶 500ml',10,150,60,64,98,105,107,1,0,1,2,1,0),
  (4901234500501,'牛乳 1L 旧',10,238,150,162,198,213,217,0,0,1,2,1,20240101),
  (4901234500600,'洗濯洗剤 本体',20,498,300,330,452,497,0,1,0,2,0,2,0),
  (4901234500709,'ティッシュ 5箱',20,398,250,275,358,393,0,0,0,2,0,2,0),
  (4901234500808,'歯ブラシ',20,198,80,88,180,198,0,9,9,2,0,2,0),
  (4901234500907,'単3電池 4本',20,398,200,220,362,398,0,1,0,2,0,2,0),
  (4901234501003,'商品券 1000円',30,1000,1000,1000,1000,1000,0,2,2,2,0,2,0),
  (4901234501102,'ギフトカード 3000円',30,3000,3000,3000,3000,3000,0,2,2,2,0,2,0)) p;
