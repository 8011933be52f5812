Imports System.Data.SQLite
Imports Core.Common
Imports PluginFrameWork
Imports Engine.Database

''' <summary>
''' Reports step 60, then, in one script passed to DatabaseController.Execute, deletes duplicate
''' templates and rebuilds Templates with a UNIQUE key on (Title, Description, ProfileId). The rows
''' travel from Templates to the untyped Templates01 and then into the new Templates, with
''' foreign-key enforcement off from before the drop until the indexes are recreated. The statements
''' depend on their order: the dedupe must leave no colliding rows, the holding table must be filled
''' before the drop, and the image indexes can only be built once the new table exists.
''' </summary>
Public Class Update60
  Public Shared Sub DoUpdates(showStatus As Action(Of String, Integer))
    showStatus.Invoke("Removing Kapaza", 60)

    DatabaseController.Execute((
      <!--

delete 
from templates 
where
  /* Keeps only the lowest id of each (title, description, profileid) group. For example, ids 4, 9 */
  /* and 12 with equal keys leave only 4. This must run before the rebuild, or the copy into the */
  /* UNIQUE table fails. */
  id not in ( select 
    min(id) 
  from templates 
  group by 
    title,
    description,
    profileid 
  ' GROUP BY treats NULLs as equal, so two templates with a NULL Title, the same Description and
  ' the same ProfileId are also cut to one row, even though the UNIQUE constraint below would let
  ' both stay.
  having count(*) > 1 
  /* The union of both halves is exactly min(id) per group, since for a single-row group min(id) is */
  /* that row's id. */
  union
  select 
    id 
  from templates 
  group by 
    title,
    description,
    profileid 
  having count(*) = 1);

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
  SKU
);

' The SELECT list is matched to Templates01 by position, so both column lists must keep the same
' order.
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
  SKU
FROM Templates;

' From here until the INSERT below, the rows exist only in Templates01.
DROP TABLE Templates;

/* Recreated because SQLite cannot add a UNIQUE constraint to an existing table. */
CREATE TABLE Templates (
  Id              integer NOT NULL PRIMARY KEY,
  "Group"         text,
  Header          text,
  Extra           text,
  Price           integer,
  Title           text,
  Description     text,
  Image1          text,
  Image2          text,
  Image3          text,
  Image4          text,
  Image5          text,
  Image6          text,
  Image7          text,
  Image8          text,
  Condition       integer NOT NULL DEFAULT 0,
  PriceOption     integer NOT NULL DEFAULT 0,
  DeliveryOption  integer NOT NULL DEFAULT 0,
  Url             text,
  Paypal          boolean NOT NULL DEFAULT 0,
  GroupName       text,
  ExternalId      text,
  ExternalName    text,
  ProfileId       integer NOT NULL DEFAULT 1,
  SKU             text,
  /* Keys */
  CONSTRAINT Templates_IndexUnique
    /* Rows with a NULL Title or Description never collide under this constraint. */
    UNIQUE (Title, Description,ProfileId),
  /* Foreign keys */
  CONSTRAINT Foreign_key01
    ' Image columns hold Md5 values from Images: deleting an image clears the slot to NULL, and
    ' changing an Md5 rewrites it here.
    FOREIGN KEY (Image8)
    REFERENCES Images(Md5)
    ON DELETE SET NULL
    ON UPDATE CASCADE, 
  CONSTRAINT Foreign_key02
    FOREIGN KEY (Image7)
    REFERENCES Images(Md5)
    ON DELETE SET NULL
    ON UPDATE CASCADE, 
  CONSTRAINT Foreign_key03
    FOREIGN KEY (Image6)
    REFERENCES Images(Md5)
    ON DELETE SET NULL
    ON UPDATE CASCADE, 
  CONSTRAINT Foreign_key04
    FOREIGN KEY (Image5)
    REFERENCES Images(Md5)
    ON DELETE SET NULL
    ON UPDATE CASCADE, 
  CONSTRAINT Foreign_key05
    FOREIGN KEY (Image4)
    REFERENCES Images(Md5)
    ON DELETE SET NULL
    ON UPDATE CASCADE, 
  CONSTRAINT Foreign_key06
    FOREIGN KEY (Image3)
    REFERENCES Images(Md5)
    ON DELETE SET NULL
    ON UPDATE CASCADE, 
  CONSTRAINT Foreign_key07
    FOREIGN KEY (Image2)
    REFERENCES Images(Md5)
    ON DELETE SET NULL
    ON UPDATE CASCADE, 
  CONSTRAINT Foreign_key08
    FOREIGN KEY (Image1)
    REFERENCES Images(Md5)
    ON DELETE SET NULL
    ON UPDATE CASCADE, 
  CONSTRAINT Foreign_key09
    ' Deleting a profile deletes all of its templates.
    FOREIGN KEY (ProfileId)
    REFERENCES Profiles(Id)
    ON DELETE CASCADE
    ON UPDATE CASCADE
);

' A copied NULL in Condition, PriceOption, DeliveryOption, Paypal or ProfileId makes this insert
' fail, since a DEFAULT applies only when the column is left out, not when NULL is given.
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
  SKU)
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
  SKU
FROM Templates01;

' Templates01 is only a transfer copy, and dropping it leaves the new Templates as the sole holder
' of the rows.
DROP TABLE Templates01;

/* Dropping Templates dropped its indexes, so they are rebuilt here. */
CREATE UNIQUE INDEX Templates_Id
  ON Templates
  (Id);

' Indexes on the child columns let SQLite find the referencing templates quickly when an Images
' row is deleted or its Md5 changes.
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
  
  /* There is no Try here, so a failure reaches the caller. */
  PRAGMA foreign_keys=ON;


-->).Trim)

  End Sub
End Class
