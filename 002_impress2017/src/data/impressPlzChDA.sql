-- The postal code database impressPlzChDA.accdb: one table per country.
CREATE TABLE "Schweiz" (
  Plz INTEGER,
  Ort VARCHAR(255) COLLATE NOCASE
);
CREATE INDEX "Schweiz.Plz" ON "Schweiz" (Plz);
CREATE INDEX "Schweiz.Ort" ON "Schweiz" (Ort);

INSERT INTO "Schweiz" (Plz, Ort) VALUES
  (3000, 'Bern'),
  (3011, 'Bern'),
  (4000, 'Basel'),
  (6000, 'Luzern'),
  (8000, 'Zürich'),
  (8400, 'Winterthur'),
  (9000, 'St. Gallen'),
  (1200, 'Genève');

CREATE TABLE "Deutschland" (
  Plz INTEGER,
  Ort VARCHAR(255) COLLATE NOCASE
);
CREATE INDEX "Deutschland.Plz" ON "Deutschland" (Plz);
CREATE INDEX "Deutschland.Ort" ON "Deutschland" (Ort);

INSERT INTO "Deutschland" (Plz, Ort) VALUES
  (10115, 'Berlin'),
  (20095, 'Hamburg'),
  (50667, 'Köln'),
  (60311, 'Frankfurt am Main'),
  (80331, 'München'),
  (70173, 'Stuttgart');

CREATE TABLE "Oesterreich" (
  Plz INTEGER,
  Ort VARCHAR(255) COLLATE NOCASE
);
CREATE INDEX "Oesterreich.Plz" ON "Oesterreich" (Plz);
CREATE INDEX "Oesterreich.Ort" ON "Oesterreich" (Ort);

INSERT INTO "Oesterreich" (Plz, Ort) VALUES
  (1010, 'Wien'),
  (4020, 'Linz'),
  (5020, 'Salzburg'),
  (6020, 'Innsbruck'),
  (8010, 'Graz');
