-- Test data of PostgreSQL.bsxp: login dalbetra (password dalbetra), database dalbetra_sample, table "TestSchema"."TestTB".
-- Run it as the server's superuser: su postgres -c "psql -f PostgreSQL.sql"
DROP DATABASE IF EXISTS dalbetra_sample WITH (FORCE);
DROP ROLE IF EXISTS dalbetra;
CREATE ROLE dalbetra LOGIN PASSWORD 'dalbetra';
CREATE DATABASE dalbetra_sample OWNER dalbetra;
\c dalbetra_sample
SET ROLE dalbetra;
CREATE SCHEMA "TestSchema";
CREATE TABLE "TestSchema"."TestTB" (id int PRIMARY KEY, name text, city text, born date);
INSERT INTO "TestSchema"."TestTB" VALUES
  (1, 'Ada Lovelace', 'London', '1815-12-10'),
  (2, 'Alan Turing', 'London', '1912-06-23'),
  (3, 'Grace Hopper', 'New York', '1906-12-09'),
  (4, 'Edsger Dijkstra', 'Rotterdam', '1930-05-11');
