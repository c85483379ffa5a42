-- Demo database for MT5041 (stand-in for the suite's server): one table per master, the
-- その他名称, システム and message tables, the print sequence and the purchase history.
DROP TABLE IF EXISTS t_siire_rireki, m_tenpo, m_dbnri, m_bunri, m_bumon, m_tanto, m_siire, m_maker,
    m_class, m_kisetu, m_syohn, m_sname, m_systm, m_msg, m_printseq CASCADE;

CREATE TABLE m_tenpo  (kaisya int NOT NULL, tenpo  int    NOT NULL, name text NOT NULL, PRIMARY KEY (kaisya, tenpo));
CREATE TABLE m_dbnri  (kaisya int NOT NULL, dbnri  int    NOT NULL, name text NOT NULL, PRIMARY KEY (kaisya, dbnri));
CREATE TABLE m_bunri  (kaisya int NOT NULL, bunri  int    NOT NULL, name text NOT NULL, PRIMARY KEY (kaisya, bunri));
CREATE TABLE m_bumon  (kaisya int NOT NULL, bumon  int    NOT NULL, name text NOT NULL, PRIMARY KEY (kaisya, bumon));
CREATE TABLE m_tanto  (kaisya int NOT NULL, tanto  bigint NOT NULL, name text NOT NULL, PRIMARY KEY (kaisya, tanto));
CREATE TABLE m_siire  (kaisya int NOT NULL, siire  int    NOT NULL, name text NOT NULL, PRIMARY KEY (kaisya, siire));
CREATE TABLE m_maker  (kaisya int NOT NULL, maker  bigint NOT NULL, name text NOT NULL, PRIMARY KEY (kaisya, maker));
CREATE TABLE m_class  (kaisya int NOT NULL, class  int    NOT NULL, name text NOT NULL, PRIMARY KEY (kaisya, class));
CREATE TABLE m_kisetu (kaisya int NOT NULL, kisetu int    NOT NULL, name text NOT NULL, PRIMARY KEY (kaisya, kisetu));
-- tenpo 0 holds the company-wide product rows; other values the rows of one store.
CREATE TABLE m_syohn  (kaisya int NOT NULL, tenpo int NOT NULL, jan bigint NOT NULL, name text NOT NULL,
    hinban text NOT NULL DEFAULT '', color text NOT NULL DEFAULT '', size text NOT NULL DEFAULT '',
    PRIMARY KEY (kaisya, tenpo, jan));
CREATE TABLE m_sname  (kaisya int NOT NULL, main int NOT NULL, sub bigint NOT NULL, value1 numeric NOT NULL DEFAULT 0,
    name text NOT NULL DEFAULT '', PRIMARY KEY (kaisya, main, sub));
CREATE TABLE m_systm  (kaisya int PRIMARY KEY, hajime int NOT NULL, sime int NOT NULL);
CREATE TABLE m_msg    (msgno int PRIMARY KEY, text text NOT NULL);
CREATE TABLE m_printseq (id int PRIMARY KEY, seq int NOT NULL);

-- gintTABLE 36: 仕入履歴. The product's 大分類, 分類, クラス, 季節 and maker are kept on the line.
CREATE TABLE t_siire_rireki (
    s_date int NOT NULL, tenpo int NOT NULL, kubn int NOT NULL, siire int NOT NULL, seq int NOT NULL,
    denp int NOT NULL, gyo int NOT NULL, tanto bigint NOT NULL, bumon int NOT NULL, jan bigint NOT NULL,
    kosu numeric NOT NULL, dkinn numeric NOT NULL, ukinn numeric NOT NULL, dkein numeric NOT NULL,
    ukein numeric NOT NULL, deldate int NOT NULL DEFAULT 0, hdenp int NOT NULL DEFAULT 0,
    maker bigint NOT NULL DEFAULT 0, dbnri int NOT NULL DEFAULT 0, bunri int NOT NULL DEFAULT 0,
    class int NOT NULL DEFAULT 0, kisetu int NOT NULL DEFAULT 0,
    PRIMARY KEY (tenpo, seq, gyo));
