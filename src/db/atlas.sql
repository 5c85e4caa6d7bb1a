-- The site's database. The start and the tests create db/atlas.mdb from this file with sqlite3.
CREATE TABLE hotdeals (id INTEGER PRIMARY KEY, [from] TEXT, [to] TEXT, price TEXT);
INSERT INTO hotdeals VALUES
  (1, 'Boston', 'Lisbon', '$549'),
  (2, 'New York', 'Reykjavik', '$399'),
  (3, 'Chicago', 'Dublin', '$489'),
  (4, 'Seattle', 'Tokyo', '$799'),
  (5, 'Miami', 'Cancun', '$229'),
  (6, 'Los Angeles', 'Honolulu', '$349'),
  (7, 'Denver', 'Vancouver', '$259'),
  (8, 'Atlanta', 'Rome', '$629');
CREATE TABLE newsletter (id INTEGER PRIMARY KEY AUTOINCREMENT, name TEXT, email TEXT);
CREATE TABLE AdminLogin (UserName TEXT, Passcode TEXT);
