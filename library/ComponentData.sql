-- ComponentData.mdb: the components (models), their types and groups, manufacturers, properties and documents,
-- as the SQL of ComponentData, ExternalPortData's callers and the import screens reads and writes them.
-- Access types; the OleDb stand-in (stubs/OleDb) keeps the file as SQLite. Text compares without case, as in Access.
CREATE TABLE Manufacturer (ManufacturerID INTEGER CONSTRAINT PrimaryKey PRIMARY KEY, Manufacturer TEXT(100) COLLATE NOCASE);
CREATE TABLE ComponentTypeGroup (ID INTEGER CONSTRAINT PrimaryKey PRIMARY KEY, GroupInternalName TEXT(100) COLLATE NOCASE UNIQUE, GroupDisplayName TEXT(100) COLLATE NOCASE,
  IsHydraulic YESNO NOT NULL DEFAULT 0, IsPneumatic YESNO NOT NULL DEFAULT 0, IsElectrical YESNO NOT NULL DEFAULT 0, IsAccessory YESNO NOT NULL DEFAULT 0, IsSubSystems YESNO NOT NULL DEFAULT 0, MediumCode VARCHAR COLLATE NOCASE);
CREATE TABLE ComponentTypes (ComponentTypeID INTEGER CONSTRAINT PrimaryKey PRIMARY KEY, ComponentType TEXT(100) COLLATE NOCASE, ComponentCode TEXT(50) COLLATE NOCASE,
  HasSymbol YESNO NOT NULL DEFAULT 0, ApplicationID long, ComponentTypeGroupID NUMBER, IsSubSystems YESNO NOT NULL DEFAULT 0);
CREATE TABLE Components (ModelCodeID INTEGER CONSTRAINT PrimaryKey PRIMARY KEY, ModelCode TEXT(255) COLLATE NOCASE, ManufacturerID long, Description TEXT(255) COLLATE NOCASE,
  ComponentTypeID long, BaseModel TEXT(255) COLLATE NOCASE, ApplicationID long);
CREATE TABLE ComponentPartNumber (ModelCodeID long, PartNumber TEXT(255) COLLATE NOCASE);
CREATE TABLE ComponentAccessories (ModelCodeID long, AccessoryModelCodeID long, Qty long, ID INTEGER CONSTRAINT PrimaryKey PRIMARY KEY);
CREATE TABLE ComponentCategories (CategoryName TEXT(100) COLLATE NOCASE);
CREATE TABLE ComponentFrameSize (ModelCodeID long, FrameSize TEXT(50) COLLATE NOCASE);
CREATE TABLE Pumpmount (pumpmountID INTEGER CONSTRAINT PrimaryKey PRIMARY KEY, Pumpmount TEXT(100) COLLATE NOCASE);
CREATE TABLE CavityName (CavityNameID INTEGER CONSTRAINT PrimaryKey PRIMARY KEY, CavityName TEXT(100) COLLATE NOCASE, DefinedBy TEXT(100) COLLATE NOCASE);
-- Model properties (Properties), design properties and display properties; each model property with a master list
-- has its own tables, named in TableName and LinkedTableName, which ComponentData creates with the property.
CREATE TABLE Properties (PropertyID INTEGER CONSTRAINT PrimaryKey PRIMARY KEY, InternalName TEXT(50) COLLATE NOCASE UNIQUE, DisplayName TEXT(50) COLLATE NOCASE,
  PropertyDataType long, UnitCategory long, AllowEdit YESNO NOT NULL DEFAULT 0, DisplayProperty YESNO NOT NULL DEFAULT 0, UserData YESNO NOT NULL DEFAULT 0, MandatoryItem YESNO NOT NULL DEFAULT 0, UseMasterList YESNO NOT NULL DEFAULT 0,
  InternalFieldName TEXT(50) COLLATE NOCASE, ExternalFieldName TEXT(50) COLLATE NOCASE, TableName TEXT(50) COLLATE NOCASE, LinkedTableName TEXT(50) COLLATE NOCASE);
CREATE TABLE DesignProperties (PropertyID INTEGER CONSTRAINT PrimaryKey PRIMARY KEY, InternalName TEXT(50) COLLATE NOCASE UNIQUE, DisplayName TEXT(50) COLLATE NOCASE,
  PropertyDataType long, UnitCategory long, AllowEdit YESNO NOT NULL DEFAULT 0, DisplayProperty YESNO NOT NULL DEFAULT 0, ModelPropertyID long, SearchLimit DOUBLE, SearchOperator TEXT(20) COLLATE NOCASE);
CREATE TABLE DisplayProperties (PropertyID INTEGER CONSTRAINT PrimaryKey PRIMARY KEY, InternalName TEXT(50) COLLATE NOCASE UNIQUE, DisplayName TEXT(50) COLLATE NOCASE);
CREATE TABLE DisplayPropertyInfo (DisplayPropID long, PropertyID long, isDesignProperty LOGICAL NOT NULL DEFAULT 0, Prefix TEXT(20) COLLATE NOCASE, Suffix TEXT(20) COLLATE NOCASE, ShowUnit LOGICAL NOT NULL DEFAULT 0, PropIndex Integer);
CREATE TABLE ComponentProperties (ComponentTypeID long, PropertyID long, SortKey long, IsVisible YESNO NOT NULL DEFAULT 0);
CREATE TABLE ComponentDesignProperties (ComponentTypeID long, PropertyID long, SortKey long, IsVisible YESNO NOT NULL DEFAULT 0);
CREATE TABLE ComponentDisplayProperties (ComponentTypeID long, PropertyID long, isVisible LOGICAL NOT NULL DEFAULT 0);
CREATE TABLE LastUsedPropertyID (LastModelPropId long, LastDesignPropId long);
-- Documents linked to models.
CREATE TABLE DocumentMainFolders (FolderID INTEGER CONSTRAINT PrimaryKey PRIMARY KEY, FolderPath TEXT(255) COLLATE NOCASE, isWebFolder YESNO NOT NULL DEFAULT 0);
CREATE TABLE DocumentSubFolders (SubFolderID INTEGER CONSTRAINT PrimaryKey PRIMARY KEY, FolderID long, FolderName TEXT(255) COLLATE NOCASE);
CREATE TABLE DocumentDescription (DescriptionID INTEGER CONSTRAINT PrimaryKey PRIMARY KEY, Description TEXT(255) COLLATE NOCASE);
CREATE TABLE Document (DocumentID INTEGER CONSTRAINT PrimaryKey PRIMARY KEY, FileName TEXT(255) COLLATE NOCASE, DescriptionID long, SubFolderID long);
CREATE TABLE ComponentDocuments (ModelCodeID long, DocumentID long);
-- Symbols linked to models, and the interface (empty cavity) data.
CREATE TABLE SymbolComponentLink (ModelCodeID long, SymbolName TEXT(255) COLLATE NOCASE, LibraryID long);
CREATE TABLE InterfaceEmptyCavityType (TypeID INTEGER CONSTRAINT PrimaryKey PRIMARY KEY, TypeName TEXT(100) COLLATE NOCASE, InternalName TEXT(100) COLLATE NOCASE, ApplicationID long, SymbolPath TEXT(255) COLLATE NOCASE);
CREATE TABLE InterfaceEmptyCategory (CategoryID INTEGER CONSTRAINT PrimaryKey PRIMARY KEY, Category TEXT(100) COLLATE NOCASE, TypeID long, Description TEXT(255) COLLATE NOCASE);
CREATE TABLE InterfaceEmptyCavity (InterfaceCavityID INTEGER CONSTRAINT PrimaryKey PRIMARY KEY, Name TEXT(100) COLLATE NOCASE, CategoryID long, Description TEXT(255) COLLATE NOCASE, CavityNameID long, SymbolName TEXT(255) COLLATE NOCASE);
CREATE TABLE InterfaceCavityPropertyValue (InterfaceCavityID long, PropertyID long, PropertyValue TEXT(255) COLLATE NOCASE);

-- The rows the program looks up by name. Applications: 1 Hydraulic, 2 Pneumatic, 3 Electrical.
-- The mandatory model properties: every model stores them in Components / Manufacturer.
INSERT INTO Properties (PropertyID, InternalName, DisplayName, PropertyDataType, UnitCategory, MandatoryItem, InternalFieldName, TableName) VALUES
  (1, 'ModelCode', 'Model Code', 1, 0, -1, 'ModelCode', 'Components'), (2, 'Manufacturer', 'Manufacturer', 1, 0, -1, 'Manufacturer', 'Manufacturer'),
  (3, 'Description', 'Description', 1, 0, -1, 'Description', 'Components'), (4, 'BaseModel', 'Model Family', 1, 0, -1, 'BaseModel', 'Components');
INSERT INTO LastUsedPropertyID (LastModelPropId, LastDesignPropId) VALUES (4, 0);
INSERT INTO ComponentTypeGroup (ID, GroupInternalName, GroupDisplayName, IsHydraulic, IsPneumatic, IsElectrical, IsAccessory, IsSubSystems, MediumCode) VALUES
  (1, 'ValvesH', 'Valves', -1, 0, 0, 0, 0, 'H'),
  (2, 'ValvesP', 'Valves', 0, -1, 0, 0, 0, 'P'),
  (3, 'Pumps', 'Pumps', -1, 0, 0, 0, 0, 'H'),
  (4, 'Cylinders', 'Cylinders', -1, -1, 0, 0, 0, NULL),
  (5, 'MotorPumpAdapter', 'Motor Pump Adapter', -1, 0, 0, -1, 0, 'H'),
  (6, 'Motors', 'Motors', 0, 0, -1, 0, 0, 'E'),
  (7, 'SubSystems', 'Sub Systems', -1, -1, -1, 0, -1, NULL);
INSERT INTO ComponentTypes (ComponentTypeID, ComponentType, ComponentCode, HasSymbol, ApplicationID, ComponentTypeGroupID, IsSubSystems) VALUES
  (1, 'Directional Valve', 'DV', -1, 1, 1, 0),
  (2, 'Pump', 'PU', -1, 1, 3, 0),
  (3, 'Cylinder', 'CY', -1, 1, 4, 0),
  (4, 'Motor Pump Adapter', 'MPA', 0, 1, 5, 0),
  (5, 'Directional Valve', 'DV', -1, 2, 2, 0),
  (6, 'Cylinder', 'CY', -1, 2, 4, 0),
  (7, 'Motor', 'M', -1, 3, 6, 0),
  (8, 'Power Unit', 'PWU', -1, 1, 7, -1);
-- Each type's links to the mandatory model properties, as ComponentData.InsertComponentType makes them for a new type:
-- Model Code 0, Model Family 1, Manufacturer 2, Description 3.
INSERT INTO ComponentProperties (ComponentTypeID, PropertyID, SortKey) VALUES
  (1, 1, 0), (1, 4, 1), (1, 2, 2), (1, 3, 3), (2, 1, 0), (2, 4, 1), (2, 2, 2), (2, 3, 3),
  (3, 1, 0), (3, 4, 1), (3, 2, 2), (3, 3, 3), (4, 1, 0), (4, 4, 1), (4, 2, 2), (4, 3, 3),
  (5, 1, 0), (5, 4, 1), (5, 2, 2), (5, 3, 3), (6, 1, 0), (6, 4, 1), (6, 2, 2), (6, 3, 3),
  (7, 1, 0), (7, 4, 1), (7, 2, 2), (7, 3, 3), (8, 1, 0), (8, 4, 1), (8, 2, 2), (8, 3, 3);
INSERT INTO InterfaceEmptyCavityType (TypeID, TypeName, InternalName, ApplicationID, SymbolPath) VALUES
  (1, 'Empty Cavity', 'EmptyCavity', 1, 'Miscellaneous Symbols'),
  (2, 'Empty Cavity', 'EmptyCavity', 2, 'Miscellaneous Symbols'),
  (3, 'Empty Cavity', 'EmptyCavity', 3, 'Miscellaneous Symbols');
