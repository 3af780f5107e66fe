-- Registration: the product registration desk's own database (NextDAO, Database_Type Registration).
CREATE TABLE tbl_usercode (dvdcode text, usercode text, securitycode text, phoneno text);
CREATE TABLE tbl_customer (dvdcode text, usercode text, securitycode text, phone text, datetime text);
CREATE TABLE packed_table (dvdcode text, category text);
