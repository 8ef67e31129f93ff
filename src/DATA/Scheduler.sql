-- Scheduler.mdb: the Scheduler library's database (stand-in for the Jet 4.0 file: a SQLite
-- database made from this script at build time). The program reads no table of it and the
-- library's own tables are not known, so it is an empty database.
PRAGMA user_version = 1;
