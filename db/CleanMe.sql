-- CleanMe: a water utility's own database (NextDAO, Database_Type CleanMe). Dates are BS text ("2083÷08÷29").
CREATE TABLE customerinfo (sn int PRIMARY KEY, dname text, wardno text, phone text, sms int DEFAULT 0, tid int DEFAULT 0,
  ctype int DEFAULT 0, opfrom text, minimum numeric DEFAULT 0, cdate text, pause int DEFAULT 0);
CREATE TABLE billings (sn serial PRIMARY KEY, cid int, tdate text, month int, status text, lock int DEFAULT 0,
  opening numeric DEFAULT 0, opaid numeric DEFAULT 0, mininum int DEFAULT 0, adnum int DEFAULT 0, total numeric DEFAULT 0,
  paid numeric DEFAULT 0, penalty numeric DEFAULT 0, misc numeric DEFAULT 0, card numeric DEFAULT 0,
  discount numeric DEFAULT 0, post text);
CREATE TABLE advance (cuid int, debit numeric DEFAULT 0, credit numeric DEFAULT 0);
CREATE TABLE tblfinerate (status text, daysfrom int DEFAULT 0, daysto int DEFAULT 0, fpcnt numeric DEFAULT 0,
  adis numeric DEFAULT 0, doa int);
CREATE TABLE minimumsetting (tid int, unit int DEFAULT 0, rs numeric DEFAULT 0, punit int DEFAULT 0, prs numeric DEFAULT 0,
  bunit int DEFAULT 0, brs numeric DEFAULT 0, gunit int DEFAULT 0, grs numeric DEFAULT 0);
CREATE TABLE mbilling (tdate text, gtotal numeric DEFAULT 0);
CREATE TABLE atransaction (date text, cramount numeric DEFAULT 0, dramount numeric DEFAULT 0);
