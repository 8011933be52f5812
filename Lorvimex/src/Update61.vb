Imports System.Data.SQLite
Imports Core.Common
Imports PluginFrameWork
Imports Engine.Database

''' <summary>
''' Reports step 61, then runs one script that moves Templates through the untyped Templates01 into
''' a recreated table whose unique key is (Title, ProfileId, DescriptionSha256). The script is built
''' first as a string and executed inside a Try, so a failing statement does not propagate. The copy
''' follows the same order as Update60: fill the holding table, drop, recreate with constraints,
''' reload, drop the holding table and rebuild the indexes. The foreign keys, their actions and the
''' indexes match the earlier table, and only the unique key and the new column change.
''' </summary>
Public Class Update61
  Public Shared Sub DoUpdates(showStatus As Action(Of String, Integer))
    ' Adds DescriptionSha256 and rebuilds Templates so that uniqueness uses it in place of
    ' Description.
    showStatus.Invoke("Fixing unique", 61)

    Dim Script As String = (
  <!--

ALTER TABLE Templates
  /* Added before the copy so Templates01 can select it. Nothing fills it here, so existing rows */
  /* keep NULL. SQLite treats NULLs in a UNIQUE constraint as distinct, so those rows never */
  /* conflict. */
  ADD COLUMN DescriptionSha256 text;

  /* Keeps foreign-key checks and cascade actions from firing while Templates is dropped and */
  /* reloaded. */
  PRAGMA foreign_keys=OFF;

        /* Untyped holding table with no constraints, so every row copies over unchanged. */
        CREATE TABLE Templates01 (
  Id,
  "Group",
  Header,
  Extra,
  Price,
  Title,
  Description,
  Image1,
  Image2,
  Image3,
  Image4,
  Image5,
  Image6,
  Image7,
  Image8,
  Condition,
  PriceOption,
  DeliveryOption,
  Url,
  Paypal,
  GroupName,
  ExternalId,
  ExternalName,
  ProfileId,
  SKU,
  DescriptionSha256
);

' Columns are copied by position into Templates01, so DescriptionSha256 must stay last in both
' lists.
INSERT INTO Templates01
SELECT
  Id,
  "Group",
  Header,
  Extra,
  Price,
  Title,
  Description,
  Image1,
  Image2,
  Image3,
  Image4,
  Image5,
  Image6,
  Image7,
  Image8,
  Condition,
  PriceOption,
  DeliveryOption,
  Url,
  Paypal,
  GroupName,
  ExternalId,
  ExternalName,
  ProfileId,
  SKU,
  DescriptionSha256
FROM Templates;

' Rows live only in Templates01 until the INSERT below finishes.
DROP TABLE Templates;

/* SQLite cannot change a table's UNIQUE constraint in place, so the table is recreated. */
' Under the new key, two templates with Title A and ProfileId 1 clash only when their
' DescriptionSha256 values match and are not NULL, whatever their Description.
CREATE TABLE Templates (
  Id                 integer NOT NULL PRIMARY KEY,
  "Group"            text,
  Header             text,
  Extra              text,
  Price              integer,
  Title              text,
  Description        text,
  Image1             text,
  Image2             text,
  Image3             text,
  Image4             text,
  Image5             text,
  Image6             text,
  Image7             text,
  Image8             text,
  Condition          integer NOT NULL DEFAULT 0,
  PriceOption        integer NOT NULL DEFAULT 0,
  DeliveryOption     integer NOT NULL DEFAULT 0,
  Url                text,
  Paypal             boolean NOT NULL DEFAULT 0,
  GroupName          text,
  ExternalId         text,
  ExternalName       text,
  ProfileId          integer NOT NULL DEFAULT 1,
  SKU                text,
  DescriptionSha256  text,
  /* Keys */
  CONSTRAINT Templates_IndexUnique
    /* The key moves from (Title, Description, ProfileId) to (Title, ProfileId, DescriptionSha256). */
    UNIQUE (Title, ProfileId, DescriptionSha256),
  /* Foreign keys */
  CONSTRAINT Foreign_key09
    ' These are the same foreign keys as in Update60, listed in reverse order, and each name still
    ' pairs with the same column, e.g. Foreign_key01 on Image8.
    FOREIGN KEY (ProfileId)
    REFERENCES Profiles(Id)
    ON DELETE CASCADE
    ON UPDATE CASCADE, 
  CONSTRAINT Foreign_key08
    FOREIGN KEY (Image1)
    REFERENCES Images(Md5)
    ON DELETE SET NULL
    ON UPDATE CASCADE, 
  CONSTRAINT Foreign_key07
    FOREIGN KEY (Image2)
    REFERENCES Images(Md5)
    ON DELETE SET NULL
    ON UPDATE CASCADE, 
  CONSTRAINT Foreign_key06
    FOREIGN KEY (Image3)
    REFERENCES Images(Md5)
    ON DELETE SET NULL
    ON UPDATE CASCADE, 
  CONSTRAINT Foreign_key05
    FOREIGN KEY (Image4)
    REFERENCES Images(Md5)
    ON DELETE SET NULL
    ON UPDATE CASCADE, 
  CONSTRAINT Foreign_key04
    FOREIGN KEY (Image5)
    REFERENCES Images(Md5)
    ON DELETE SET NULL
    ON UPDATE CASCADE, 
  CONSTRAINT Foreign_key03
    FOREIGN KEY (Image6)
    REFERENCES Images(Md5)
    ON DELETE SET NULL
    ON UPDATE CASCADE, 
  CONSTRAINT Foreign_key02
    FOREIGN KEY (Image7)
    REFERENCES Images(Md5)
    ON DELETE SET NULL
    ON UPDATE CASCADE, 
  CONSTRAINT Foreign_key01
    FOREIGN KEY (Image8)
    REFERENCES Images(Md5)
    ON DELETE SET NULL
    ON UPDATE CASCADE
);

' Every copied row has a NULL DescriptionSha256 at this point, so no row can break the new unique
' key, but a NULL in a NOT NULL column such as ProfileId would still fail.
INSERT INTO Templates
  (Id,
  "Group",
  Header,
  Extra,
  Price,
  Title,
  Description,
  Image1,
  Image2,
  Image3,
  Image4,
  Image5,
  Image6,
  Image7,
  Image8,
  Condition,
  PriceOption,
  DeliveryOption,
  Url,
  Paypal,
  GroupName,
  ExternalId,
  ExternalName,
  ProfileId,
  SKU,
  DescriptionSha256)
SELECT
  Id,
  "Group",
  Header,
  Extra,
  Price,
  Title,
  Description,
  Image1,
  Image2,
  Image3,
  Image4,
  Image5,
  Image6,
  Image7,
  Image8,
  Condition,
  PriceOption,
  DeliveryOption,
  Url,
  Paypal,
  GroupName,
  ExternalId,
  ExternalName,
  ProfileId,
  SKU,
  DescriptionSha256
FROM Templates01;

DROP TABLE Templates01;

/* Dropping Templates dropped its indexes, so they are rebuilt here. */
CREATE UNIQUE INDEX Templates_Id
  ON Templates
  (Id);

' Indexes on the image columns serve the ON DELETE and ON UPDATE actions that come from Images.
CREATE INDEX Templates_Image1
  ON Templates
  (Image1);

CREATE INDEX Templates_Image2
  ON Templates
  (Image2);

CREATE INDEX Templates_Image3
  ON Templates
  (Image3);

CREATE INDEX Templates_Image4
  ON Templates
  (Image4);

CREATE INDEX Templates_Image5
  ON Templates
  (Image5);

CREATE INDEX Templates_Image6
  ON Templates
  (Image6);

CREATE INDEX Templates_Image7
  ON Templates
  (Image7);

CREATE INDEX Templates_Image8
  ON Templates
  (Image8);
  ' Turning enforcement back on does not recheck rows already in Templates.
  PRAGMA foreign_keys=ON;

-->.Trim)

    ' Any exception from the script is discarded, so the caller does not learn whether the rebuild
    ' ran.
    Try
      ' A second run fails at the ALTER, since DescriptionSha256 already exists, and that error is
      ' discarded like any other.
      DatabaseController.Execute(Script)
    Catch ex As Exception

    End Try

  End Sub
End Class
