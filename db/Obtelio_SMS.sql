-- Obtelio_SMS: the operator's central database (loaded by stubs/database.sh).
CREATE TABLE users (id serial PRIMARY KEY, user_name text, mobile text, password text, customer_id int, disable int DEFAULT 0);
CREATE TABLE customer (id serial PRIMARY KEY, name text, address text, phone text, mobile text, persmsrs numeric DEFAULT 0,
  disable int DEFAULT 0);
CREATE TABLE customer_transaction (id int PRIMARY KEY, date text, sms_count numeric DEFAULT 0, debit numeric DEFAULT 0,
  credit numeric DEFAULT 0, customer_id int, remarks text);
CREATE TABLE sms_in (id serial PRIMARY KEY, mobile_number text, sms_message text, received_date timestamp DEFAULT now(),
  office_code int, request text, accode text, process_status int DEFAULT 0, credit_consumed int DEFAULT 0);
CREATE TABLE sms_out (id serial PRIMARY KEY, mobile_number text, sms_message text, sent_date timestamp,
  sms_to_send_date timestamp, sent_status int DEFAULT 0, customer_id int, sms_in_id int, rno int DEFAULT 0,
  credit_consumed int DEFAULT 1, response_code int DEFAULT 0);
CREATE TABLE database_setting (id serial PRIMARY KEY, server_name text, database_name text, user_name text, password text,
  customer_id int, send_by text, database_type text, exam int DEFAULT 0);
CREATE TABLE keyperson (sn int PRIMARY KEY, name text, address text, mobile text, customer_id int, sendnotice int DEFAULT 0);
CREATE TABLE membercat (sn int PRIMARY KEY, name text, customer_id int);
CREATE TABLE member (sn int PRIMARY KEY, mid int, mname text, address text, mobile text, customer_id int);
CREATE TABLE dmr (sn int PRIMARY KEY, tdate text, details text, active int DEFAULT 0, customer_id int);

-- Balance of a customer: recharges (debit) less billed consumption (credit), less sent messages not yet billed
-- (rno 0) at the customer's rate. Customer 0, the operator, has no rate: its recharges less its consumption.
CREATE FUNCTION sp_getbalance(cid int) RETURNS TABLE (baldue numeric) AS $$
  SELECT coalesce((SELECT sum(debit) - sum(credit) FROM customer_transaction WHERE customer_id = cid), 0)
       - coalesce((SELECT sum(credit_consumed) FROM sms_out WHERE customer_id = cid AND sent_status = 1 AND rno = 0), 0)
       * CASE WHEN cid = 0 THEN 0 ELSE coalesce((SELECT persmsrs FROM customer WHERE id = cid), 0) END
$$ LANGUAGE sql;

-- First administrator account (README): admin / admin.
INSERT INTO users (user_name, mobile, password, customer_id, disable) VALUES ('admin', '', 'admin', 0, 0);
