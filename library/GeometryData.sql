-- GeometryData.mdb: the CAD files that models link to (HyDrawLibraryManager_AddGeometry.GeometryData), laid out like
-- the documents of ComponentData. Access types; the OleDb stand-in (stubs/OleDb) keeps the file as SQLite.
CREATE TABLE CADMainFolders (FolderID INTEGER CONSTRAINT PrimaryKey PRIMARY KEY, FolderPath TEXT(255) COLLATE NOCASE, isWebFolder YESNO);
CREATE TABLE CADSubFolders (SubFolderID INTEGER CONSTRAINT PrimaryKey PRIMARY KEY, FolderID long, FolderName TEXT(255) COLLATE NOCASE);
CREATE TABLE CADFile (CADFileID INTEGER CONSTRAINT PrimaryKey PRIMARY KEY, FileName TEXT(255) COLLATE NOCASE, Description TEXT(255) COLLATE NOCASE, SubFolderID long);
CREATE TABLE ComponentCADFiles (CADFileID long, ModelCodeID long);
