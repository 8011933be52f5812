/* Schema of an empty adscanlog.db (SQLite): the LOG table of the trace log that Runner and the clean-up read. */
CREATE TABLE Log (
  Id         integer NOT NULL PRIMARY KEY,
  Timestamp  datetime NOT NULL DEFAULT CURRENT_TIMESTAMP,
  Level      text,
  Logger     text,
  Message    text,
  Exception  text
);
