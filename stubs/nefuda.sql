-- The table item that Form_Main1 reads and updates, for the SQLite file that stands in for the
-- Access database.
CREATE TABLE item (
	Barcode TEXT PRIMARY KEY,
	Hinmei TEXT,
	Hanbaikakaku INTEGER,
	Zaikosuu INTEGER
);
