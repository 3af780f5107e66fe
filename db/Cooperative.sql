-- Cooperative: a cooperative's own database (NextDAO, Database_Type Cooperative). Dates are BS text ("2083÷08÷29").
CREATE TABLE masterac (mcode int PRIMARY KEY, memid int, name text, mobile text);
CREATE TABLE acc (accode int PRIMARY KEY, mid int, subcode int, name text, alias text, active int DEFAULT 1);
CREATE TABLE master (code int, date text, debit numeric DEFAULT 0, credit numeric DEFAULT 0, status text);
CREATE TABLE ledger (lcode int PRIMARY KEY, acnum text, name text);
CREATE TABLE subledger (subcode int PRIMARY KEY, lcode int, name text, intrate numeric DEFAULT 0);
CREATE TABLE smssetting (accode int, mcode int, mobile text, dateto text, stopservice int DEFAULT 0);
CREATE TABLE smsservice (sn int PRIMARY KEY, date text, branchid int, customer_id int, mobile text, request text, reply text,
  process_status int DEFAULT 0);
