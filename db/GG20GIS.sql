-- GG20GIS: SQLite schema of the program's GIS (sys.ConnectGIS) database, as its SQL and metaDB read it.
-- Run by db/create.sh into the DBServer stand-in's data folder (one file per DBShort).

-- The main window reads no table of its own here; the file is created empty.
