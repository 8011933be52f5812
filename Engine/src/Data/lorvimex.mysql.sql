/* Schema of an empty lorvimex database on MySQL/MariaDB: the tables and columns DatabaseController's SQL uses. */
CREATE TABLE licenses (id int AUTO_INCREMENT PRIMARY KEY, license varchar(64), activeprofileid int NOT NULL DEFAULT -1);
CREATE TABLE profiles (id int AUTO_INCREMENT PRIMARY KEY, name text, licenseid int,
  FOREIGN KEY (licenseid) REFERENCES licenses(id) ON DELETE CASCADE);
CREATE TABLE settings (id int AUTO_INCREMENT PRIMARY KEY, name varchar(255) NOT NULL, value text, profileid int, licenseid int);
CREATE TABLE accounts (id int AUTO_INCREMENT PRIMARY KEY, username text, password text, pluginname text, profileid int,
  FOREIGN KEY (profileid) REFERENCES profiles(id) ON DELETE CASCADE);
CREATE TABLE images (id int AUTO_INCREMENT PRIMARY KEY, md5 varchar(64) UNIQUE, image longblob);
CREATE TABLE templates (id int AUTO_INCREMENT PRIMARY KEY, `group` text, extra text, price int, title text, description text,
  groupname text, url text, sku text, externalid text, externalname text, deliveryoption int NOT NULL DEFAULT 0,
  priceoption int NOT NULL DEFAULT 0, `condition` int NOT NULL DEFAULT 0, paypal int NOT NULL DEFAULT 0,
  cpc text, dailybudget text, totalbudget text, profileid int NOT NULL DEFAULT 1,
  alwaysplacepaid int NOT NULL DEFAULT 0, transport int NOT NULL DEFAULT 0, packetsize int NOT NULL DEFAULT 0,
  shippingcost int NOT NULL DEFAULT 0, FOREIGN KEY (profileid) REFERENCES profiles(id) ON DELETE CASCADE);
CREATE TABLE templateitems (id int AUTO_INCREMENT PRIMARY KEY, templateid int, name text, `group` text, header text,
  plugin text, url text, hash varchar(255), adid int, FOREIGN KEY (templateid) REFERENCES templates(id) ON DELETE CASCADE);
CREATE TABLE templateimages (slotnumber int, templateid int, imageid int,
  FOREIGN KEY (templateid) REFERENCES templates(id) ON DELETE CASCADE, FOREIGN KEY (imageid) REFERENCES images(id) ON DELETE CASCADE);
CREATE TABLE features (id int AUTO_INCREMENT PRIMARY KEY, templateid int, name text, value text, plugin text,
  FOREIGN KEY (templateid) REFERENCES templates(id) ON DELETE CASCADE);
CREATE TABLE `groups` (id int AUTO_INCREMENT PRIMARY KEY, name text, description text, profileid int,
  FOREIGN KEY (profileid) REFERENCES profiles(id) ON DELETE CASCADE);
CREATE TABLE groupitems (id int AUTO_INCREMENT PRIMARY KEY, groupid int, accountid int, templateitemid int,
  place tinyint(1) NOT NULL DEFAULT 0, FOREIGN KEY (groupid) REFERENCES `groups`(id) ON DELETE CASCADE,
  FOREIGN KEY (templateitemid) REFERENCES templateitems(id) ON DELETE CASCADE);
CREATE TABLE placedads (hash varchar(255), date datetime, info text, message text);
CREATE TABLE placelog (id int AUTO_INCREMENT PRIMARY KEY, placed datetime, starttracelogid int, profileid int);
CREATE TABLE adlog (id int AUTO_INCREMENT PRIMARY KEY, groupname text, header text, name text, template text, plugin text,
  status tinyint(1), message text, placed datetime, placelogid int, tracelogid int, adscangroupid int);
CREATE TABLE ads (id int AUTO_INCREMENT PRIMARY KEY, pluginname text, version text, hidden int NOT NULL DEFAULT 0);
CREATE TABLE pages (id int AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE elements (id int AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE attributes (id int AUTO_INCREMENT PRIMARY KEY);
INSERT INTO settings (name, value, profileid, licenseid) VALUES ('revision', '63', NULL, NULL);
