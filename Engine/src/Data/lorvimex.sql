/* Schema of an empty lorvimex.db (SQLite): the tables and columns DatabaseController's SQL uses. */
CREATE TABLE Licenses (
  Id               integer NOT NULL PRIMARY KEY,
  License          text,
  ActiveProfileId  integer NOT NULL DEFAULT -1
);
CREATE TABLE Profiles (
  Id         integer NOT NULL PRIMARY KEY,
  Name       text,
  LicenseId  integer REFERENCES Licenses(Id) ON DELETE CASCADE
);
CREATE TABLE Settings (
  Id         integer NOT NULL PRIMARY KEY,
  Name       text NOT NULL,
  Value      text,
  ProfileId  integer,
  LicenseId  integer
);
CREATE TABLE Accounts (
  Id          integer NOT NULL PRIMARY KEY,
  Username    text,
  Password    text,
  PluginName  text,
  ProfileId   integer REFERENCES Profiles(Id) ON DELETE CASCADE
);
CREATE TABLE Images (
  Id     integer NOT NULL PRIMARY KEY,
  Md5    text UNIQUE,
  Image  blob
);
CREATE TABLE Templates (
  Id              integer NOT NULL PRIMARY KEY,
  "Group"         text,
  Extra           text,
  Price           integer,
  Title           text,
  Description     text,
  GroupName       text,
  Url             text,
  SKU             text,
  ExternalId      text,
  ExternalName    text,
  DeliveryOption  integer NOT NULL DEFAULT 0,
  PriceOption     integer NOT NULL DEFAULT 0,
  Condition       integer NOT NULL DEFAULT 0,
  Paypal          boolean NOT NULL DEFAULT 0,
  CPC             text,
  DailyBudget     text,
  TotalBudget     text,
  ProfileId       integer NOT NULL DEFAULT 1 REFERENCES Profiles(Id) ON DELETE CASCADE,
  AlwaysPlacePaid boolean NOT NULL DEFAULT 0,
  Transport       integer NOT NULL DEFAULT 0,
  PacketSize      integer NOT NULL DEFAULT 0,
  ShippingCost    integer NOT NULL DEFAULT 0
);
CREATE TABLE TemplateItems (
  Id          integer NOT NULL PRIMARY KEY,
  TemplateId  integer REFERENCES Templates(Id) ON DELETE CASCADE,
  Name        text,
  "Group"     text,
  Header      text,
  Plugin      text,
  Url         text,
  Hash        text,
  AdId        integer
);
CREATE TABLE TemplateImages (
  SlotNumber  integer,
  TemplateId  integer REFERENCES Templates(Id) ON DELETE CASCADE,
  ImageId     integer REFERENCES Images(Id) ON DELETE CASCADE
);
CREATE TABLE Features (
  Id          integer NOT NULL PRIMARY KEY,
  TemplateId  integer REFERENCES Templates(Id) ON DELETE CASCADE,
  Name        text,
  Value       text,
  Plugin      text
);
CREATE TABLE Groups (
  Id           integer NOT NULL PRIMARY KEY,
  Name         text,
  Description  text,
  ProfileId    integer REFERENCES Profiles(Id) ON DELETE CASCADE
);
CREATE TABLE GroupItems (
  Id              integer NOT NULL PRIMARY KEY,
  GroupId         integer REFERENCES Groups(Id) ON DELETE CASCADE,
  AccountId       integer,
  TemplateItemId  integer REFERENCES TemplateItems(Id) ON DELETE CASCADE,
  Place           boolean NOT NULL DEFAULT 0
);
CREATE TABLE PlacedAds (
  Hash     text,
  Date     datetime,
  Info     text,
  Message  text
);
CREATE TABLE PlaceLog (
  Id               integer NOT NULL PRIMARY KEY,
  Placed           datetime,
  StartTraceLogId  integer,
  ProfileId        integer
);
CREATE TABLE AdLog (
  Id             integer NOT NULL PRIMARY KEY,
  GroupName      text,
  Header         text,
  Name           text,
  Template       text,
  Plugin         text,
  Status         boolean,
  Message        text,
  Placed         datetime,
  PlaceLogId     integer,
  TraceLogId     integer,
  AdScanGroupId  integer
);
CREATE TABLE Ads (
  Id          integer NOT NULL PRIMARY KEY,
  PluginName  text,
  Version     text,
  Hidden      boolean NOT NULL DEFAULT 0
);
CREATE TABLE Pages (Id integer NOT NULL PRIMARY KEY);
CREATE TABLE Elements (Id integer NOT NULL PRIMARY KEY);
CREATE TABLE Attributes (Id integer NOT NULL PRIMARY KEY);
/* Lorvimex's database updates (Update55..Update63) are already in this layout. */
INSERT INTO Settings (Name, Value, ProfileId, LicenseId) VALUES ('revision', '63', NULL, NULL);
