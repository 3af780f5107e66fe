-- School: a school's Access/Jet file (School.mdb, reached through the stand-in's Jet mapping as database School).
CREATE TABLE details (sid int PRIMARY KEY, fname text, lname text, class text, section text, phone text);
CREATE TABLE subjects (sn serial PRIMARY KEY, class text, subject text, sno int, grading boolean DEFAULT false);
-- F1..F18: marks of the class's subjects in Subjects' order (SNo), F24: total; G1..G18: grades of its graded subjects.
CREATE TABLE examination (sid int, examid int, class text, f1 numeric DEFAULT 0, f2 numeric DEFAULT 0,
  f3 numeric DEFAULT 0, f4 numeric DEFAULT 0, f5 numeric DEFAULT 0, f6 numeric DEFAULT 0, f7 numeric DEFAULT 0,
  f8 numeric DEFAULT 0, f9 numeric DEFAULT 0, f10 numeric DEFAULT 0, f11 numeric DEFAULT 0, f12 numeric DEFAULT 0,
  f13 numeric DEFAULT 0, f14 numeric DEFAULT 0, f15 numeric DEFAULT 0, f16 numeric DEFAULT 0, f17 numeric DEFAULT 0,
  f18 numeric DEFAULT 0, f24 numeric DEFAULT 0,
  g1 text, g2 text, g3 text, g4 text, g5 text, g6 text, g7 text, g8 text, g9 text, g10 text, g11 text, g12 text,
  g13 text, g14 text, g15 text, g16 text, g17 text, g18 text, division text, percent numeric DEFAULT 0,
  result text);
CREATE TABLE billings (sid int, gtotal numeric DEFAULT 0, paid numeric DEFAULT 0, scholar numeric DEFAULT 0,
  penal numeric DEFAULT 0, tax numeric DEFAULT 0);
