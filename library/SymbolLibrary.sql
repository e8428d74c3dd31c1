-- A symbol library's data file (Symbol Library\<library>\MenuData\<library>.mdb, the sub-systems'
-- MenuData\SubsystemData.mdb and Templates\SymbolLibraryTemplate.mdb that a new library is copied from): the menu
-- tree (MenuData), the symbols in it (GN_PAGEDATA) and the update/import dates, as LibrariesData reads and writes
-- them. Access types; the OleDb stand-in (stubs/OleDb) keeps the file as SQLite. Text compares without case.
CREATE TABLE MenuData (NodeID INTEGER CONSTRAINT PrimaryKey PRIMARY KEY, NodeName TEXT(255) COLLATE NOCASE, ParentID long, IsStackable YESNO NOT NULL DEFAULT 0, SortOrder long, FolderID GUID);
CREATE TABLE GN_PAGEDATA (DrawingName TEXT(255) COLLATE NOCASE, NodeID long, Path TEXT(255) COLLATE NOCASE, ComponentTypeID long, ApplicationID long, IsStackable YESNO NOT NULL DEFAULT 0,
  DateCreated DATETIME, DateModified DATETIME, DisplayOrder integer, VESTModified DATETIME, ModifiedBy TEXT(255) COLLATE NOCASE);
CREATE TABLE Last_Update_Info (Item_Name char(25) COLLATE NOCASE, Update_Date Date);
-- The Web Update stamps these rows by name (never set: the library was never updated).
INSERT INTO Last_Update_Info (Item_Name, Update_Date) VALUES ('Server_Time', NULL), ('Update_Client_Time', NULL), ('Server_Time_DWG', NULL), ('Update_Client_Time_DWG', NULL);
CREATE TABLE Last_Import_Info (Item_Name char(25) COLLATE NOCASE, Update_Date Date);
