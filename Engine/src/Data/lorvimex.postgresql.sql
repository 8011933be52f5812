/* Schema of an empty lorvimex database on PostgreSQL: the tables and columns DatabaseController's SQL uses. Ids are bigint,
   as SQLite's INTEGER keys, since the code reads them (and the keys it reads that point at them) as long. */
CREATE TABLE licenses (id bigserial PRIMARY KEY, license text, activeprofileid integer NOT NULL DEFAULT -1);
CREATE TABLE profiles (id bigserial PRIMARY KEY, name text, licenseid integer REFERENCES licenses(id) ON DELETE CASCADE);
CREATE TABLE settings (id bigserial PRIMARY KEY, name text NOT NULL, value text, profileid integer, licenseid integer);
CREATE TABLE accounts (id bigserial PRIMARY KEY, username text, password text, pluginname text,
  profileid integer REFERENCES profiles(id) ON DELETE CASCADE);
CREATE TABLE images (id bigserial PRIMARY KEY, md5 text UNIQUE, image bytea);
CREATE TABLE templates (id bigserial PRIMARY KEY, "group" text, extra text, price integer, title text, description text,
  groupname text, url text, sku text, externalid text, externalname text, deliveryoption integer NOT NULL DEFAULT 0,
  priceoption integer NOT NULL DEFAULT 0, condition integer NOT NULL DEFAULT 0, paypal integer NOT NULL DEFAULT 0,
  cpc text, dailybudget text, totalbudget text, profileid integer NOT NULL DEFAULT 1 REFERENCES profiles(id) ON DELETE CASCADE,
  alwaysplacepaid integer NOT NULL DEFAULT 0, transport integer NOT NULL DEFAULT 0, packetsize integer NOT NULL DEFAULT 0,
  shippingcost integer NOT NULL DEFAULT 0);
CREATE TABLE templateitems (id bigserial PRIMARY KEY, templateid bigint REFERENCES templates(id) ON DELETE CASCADE, name text,
  "group" text, header text, plugin text, url text, hash text, adid integer);
CREATE TABLE templateimages (slotnumber integer, templateid integer REFERENCES templates(id) ON DELETE CASCADE,
  imageid integer REFERENCES images(id) ON DELETE CASCADE);
CREATE TABLE features (id bigserial PRIMARY KEY, templateid integer REFERENCES templates(id) ON DELETE CASCADE, name text,
  value text, plugin text);
CREATE TABLE "groups" (id bigserial PRIMARY KEY, name text, description text, profileid integer REFERENCES profiles(id) ON DELETE CASCADE);
CREATE TABLE groupitems (id bigserial PRIMARY KEY, groupid bigint REFERENCES "groups"(id) ON DELETE CASCADE, accountid bigint,
  templateitemid integer REFERENCES templateitems(id) ON DELETE CASCADE, place boolean NOT NULL DEFAULT false);
CREATE TABLE placedads (hash text, date timestamp, info text, message text);
CREATE TABLE placelog (id bigserial PRIMARY KEY, placed timestamp, starttracelogid integer, profileid integer);
CREATE TABLE adlog (id bigserial PRIMARY KEY, groupname text, header text, name text, template text, plugin text, status boolean,
  message text, placed timestamp, placelogid bigint, tracelogid integer, adscangroupid integer);
CREATE TABLE ads (id bigserial PRIMARY KEY, pluginname text, version text, hidden integer NOT NULL DEFAULT 0);
CREATE TABLE pages (id bigserial PRIMARY KEY);
CREATE TABLE elements (id bigserial PRIMARY KEY);
CREATE TABLE attributes (id bigserial PRIMARY KEY);
INSERT INTO settings (name, value, profileid, licenseid) VALUES ('revision', '63', NULL, NULL);
/* SQLite's DATETIME('now', '-30 day'), which the place-log queries of the other databases' branch call. */
CREATE FUNCTION datetime(text, text) RETURNS timestamp LANGUAGE sql AS $$ SELECT $1::timestamp + $2::interval $$;
