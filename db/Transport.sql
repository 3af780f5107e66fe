-- Transport: a transport association's own database (NextDAO, Database_Type Transport). Dates are BS text ("2083÷08÷29").
CREATE TABLE tbl_vehicle_memberinfo (vehicle_no text, vnoeng text, mobile text, repeng text);
CREATE TABLE tbl_receiptmemberaccident (sn serial PRIMARY KEY, vehicle_no text, date text, valid_till text, insdate text,
  inscom text, bbdate text, member_fee numeric DEFAULT 0, total numeric DEFAULT 0);
CREATE TABLE mbilling (tdate text, gtotal numeric DEFAULT 0);
CREATE TABLE member (mid int, name text, address text, phone text);
