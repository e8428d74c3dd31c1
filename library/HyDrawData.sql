-- HyDrawData.mdb: connection lines (types, properties, pipes and tubes), as the SQL of ConnectionLineData reads and
-- writes them, the general data of HyDrawGenData (applications, units, property data types, symbol libraries) and
-- the external ports of ExternalPortData. Access types; the OleDb stand-in (stubs/OleDb) keeps the file as SQLite. Text compares without case.
-- Each connection property with its own values has a table TableName<property> (LineID, value), which
-- ConnectionLineData creates with the property. A deleted line leaves its rows there, so LineID, like Access's AutoNumber,
-- never takes a deleted line's number again.
CREATE TABLE ConnectionType (ConnectionTypeID INTEGER CONSTRAINT PrimaryKey PRIMARY KEY, InternalName TEXT(50) COLLATE NOCASE UNIQUE, ConnectionType TEXT(50) COLLATE NOCASE,
  Layer TEXT(50) COLLATE NOCASE, Color TEXT(50) COLLATE NOCASE, LinePattern TEXT(50) COLLATE NOCASE, LineWeight TEXT(20) COLLATE NOCASE, ApplicationID long, AllowEdit YESNO NOT NULL DEFAULT 0);
CREATE TABLE ConnectionProperty (PropertyID INTEGER CONSTRAINT PrimaryKey PRIMARY KEY, InternalName TEXT(50) COLLATE NOCASE UNIQUE, DisplayName TEXT(50) COLLATE NOCASE,
  PropertyDataType long, UnitCategory long, DisplayProperty YESNO NOT NULL DEFAULT 0, AllowEdit YESNO NOT NULL DEFAULT 0, MandatoryItem YESNO NOT NULL DEFAULT 0);
CREATE TABLE ConnectionDesignProperty (PropertyID INTEGER CONSTRAINT PrimaryKey PRIMARY KEY, InternalName TEXT(50) COLLATE NOCASE UNIQUE, DisplayName TEXT(50) COLLATE NOCASE,
  PropertyDataType long, UnitCategory long, DisplayProperty YESNO NOT NULL DEFAULT 0, AllowEdit YESNO NOT NULL DEFAULT 0, MandatoryItem YESNO NOT NULL DEFAULT 0);
CREATE TABLE ConnectionDisplayProperties (PropertyID INTEGER CONSTRAINT PrimaryKey PRIMARY KEY, InternalName TEXT(50) COLLATE NOCASE UNIQUE, DisplayName TEXT(50) COLLATE NOCASE);
CREATE TABLE ConnectionDisplayPropertyInfo (DisplayPropID long, PropertyID long, isDesignProperty LOGICAL NOT NULL DEFAULT 0, Prefix TEXT(20) COLLATE NOCASE, Suffix TEXT(20) COLLATE NOCASE, ShowUnit LOGICAL NOT NULL DEFAULT 0, PropIndex Integer);
CREATE TABLE LinkConnectionProperty (ConnectionTypeID long, PropertyID long, SortKey long);
CREATE TABLE LinkConnectionDesignProperty (ConnectionTypeID long, PropertyID long, SortKey long);
CREATE TABLE LinkConnectionDisplayProperty (ConnectionTypeID long, PropertyID long, isVisible LOGICAL NOT NULL DEFAULT 0);
CREATE TABLE ConnectionLineType (LineTypeID INTEGER CONSTRAINT PrimaryKey PRIMARY KEY, LineType TEXT(20) COLLATE NOCASE, LineTypeInternalName TEXT(20) COLLATE NOCASE);
CREATE TABLE LinkedConnectionLineWithLineType (ConnectionTypeID long, LineTypeID long);
CREATE TABLE LinkedPhysicalConnectionModelProperties (LineTypeID long, PropertyID long, SortKey long);
CREATE TABLE LinkedPhysicalConnectionDesignProperties (LineTypeID long, PropertyID long, SortKey long);
CREATE TABLE LinkedPhysicalConnectionDisplayProperties (LineTypeID long, PropertyID long, isVisible LOGICAL NOT NULL DEFAULT 0);
CREATE TABLE PipeNTubeMaterial (MaterialID INTEGER CONSTRAINT PrimaryKey PRIMARY KEY, Material TEXT(50) COLLATE NOCASE);
CREATE TABLE PipesNTubes (LineID INTEGER CONSTRAINT PrimaryKey PRIMARY KEY AUTOINCREMENT, LineTypeID long, MaterialID long, RatedPressure Double, NominalSize TEXT(20) COLLATE NOCASE,
  ID Double, OD Double, WallThickness Double);
CREATE TABLE Applications (ApplicationID INTEGER CONSTRAINT PrimaryKey PRIMARY KEY, Application TEXT(50) COLLATE NOCASE);
CREATE TABLE PropertyDataType (PropDataTypeID INTEGER CONSTRAINT PrimaryKey PRIMARY KEY, PropDataType TEXT(50) COLLATE NOCASE);
CREATE TABLE CurrentUnit (UnitType long);
CREATE TABLE Units (UnitID INTEGER CONSTRAINT PrimaryKey PRIMARY KEY, Unit TEXT(50) COLLATE NOCASE, Precision long, ConversionFactor DOUBLE);
CREATE TABLE UnitCategory (UnitCategoryID INTEGER CONSTRAINT PrimaryKey PRIMARY KEY, UnitCategory TEXT(50) COLLATE NOCASE, InternalName TEXT(50) COLLATE NOCASE,
  ImperialUnitID long, MetricUnitID long, IsUserCategory YESNO NOT NULL DEFAULT 0);
CREATE TABLE LinkedUnits (UnitCategoryID long, UnitID long);
CREATE TABLE Libraries (ID INTEGER CONSTRAINT PrimaryKey PRIMARY KEY, LibraryName TEXT(255) COLLATE NOCASE, DatabaseName TEXT(255) COLLATE NOCASE, LibraryPath TEXT(255) COLLATE NOCASE,
  IsUserData YESNO NOT NULL DEFAULT 0, IsDefaultData YESNO NOT NULL DEFAULT 0, IsSubSystem YESNO NOT NULL DEFAULT 0, ParentLibraryID long);
CREATE TABLE PortType (PortTypeID INTEGER CONSTRAINT PrimaryKey PRIMARY KEY, PortType TEXT(50) COLLATE NOCASE);
CREATE TABLE ExternalPort (PortID INTEGER CONSTRAINT PrimaryKey PRIMARY KEY, PortSize TEXT(50) COLLATE NOCASE, Description TEXT(255) COLLATE NOCASE, PortType TEXT(50) COLLATE NOCASE,
  RatedPressure DOUBLE, PressureLineMaxFlow DOUBLE, ReturnLineMaxFlow DOUBLE, Mounting TEXT(50) COLLATE NOCASE, NominalID DOUBLE, WithOring YESNO NOT NULL DEFAULT 0, WithThroughBoltHoles YESNO NOT NULL DEFAULT 0,
  UnitType long, CavityName TEXT(100) COLLATE NOCASE);
CREATE TABLE PortProperty (PropertyID INTEGER CONSTRAINT PrimaryKey PRIMARY KEY, InternalName TEXT(50) COLLATE NOCASE UNIQUE, DisplayName TEXT(50) COLLATE NOCASE,
  PropertyDataType long, UnitCategory long, DisplayProperty YESNO NOT NULL DEFAULT 0, SortKey long);
CREATE TABLE PortDesignProperty (PropertyID INTEGER CONSTRAINT PrimaryKey PRIMARY KEY, InternalName TEXT(50) COLLATE NOCASE UNIQUE, DisplayName TEXT(50) COLLATE NOCASE,
  PropertyDataType long, UnitCategory long, DisplayProperty YESNO NOT NULL DEFAULT 0, SortKey long);
CREATE TABLE PortDisplayProperties (PropertyID INTEGER CONSTRAINT PrimaryKey PRIMARY KEY, InternalName TEXT(50) COLLATE NOCASE UNIQUE, DisplayName TEXT(50) COLLATE NOCASE);
CREATE TABLE PortDisplayPropertyInfo (DisplayPropID long, PropertyID long, isDesignProperty LOGICAL NOT NULL DEFAULT 0, Prefix TEXT(20) COLLATE NOCASE, Suffix TEXT(20) COLLATE NOCASE, ShowUnit LOGICAL NOT NULL DEFAULT 0, PropIndex Integer);

-- The rows looked up by name: applications, property data types, the unit system (0 metric), a few units, and the
-- libraries that make-library.sh lays out. ConversionFactor turns a value into the category's base unit.
INSERT INTO Applications (ApplicationID, Application) VALUES (1, 'Hydraulic'), (2, 'Pneumatic'), (3, 'Electrical');
-- The data type codes of PropertySpec.EnumDataType (1 text, 2 number, 3 currency, 4 yes/no).
INSERT INTO PropertyDataType (PropDataTypeID, PropDataType) VALUES (1, 'Text'), (2, 'Number'), (3, 'Currency'), (4, 'Yes/No');
INSERT INTO CurrentUnit (UnitType) VALUES (0);
INSERT INTO Units (UnitID, Unit, Precision, ConversionFactor) VALUES (1, 'mm', 2, 1), (2, 'in', 3, 25.4), (3, 'bar', 1, 1), (4, 'psi', 0, 0.0689476), (5, 'l/min', 1, 1), (6, 'gpm', 2, 3.78541);
INSERT INTO UnitCategory (UnitCategoryID, UnitCategory, InternalName, ImperialUnitID, MetricUnitID, IsUserCategory) VALUES
  (1, 'Length', 'Length', 2, 1, 0), (2, 'Pressure', 'Pressure', 4, 3, 0), (3, 'Flow', 'Flow', 6, 5, 0);
INSERT INTO LinkedUnits (UnitCategoryID, UnitID) VALUES (1, 1), (1, 2), (2, 3), (2, 4), (3, 5), (3, 6);
INSERT INTO Libraries (ID, LibraryName, DatabaseName, LibraryPath, IsUserData, IsDefaultData, IsSubSystem, ParentLibraryID) VALUES
  (1, 'Miscellaneous Symbols', 'Miscellaneous Symbols.mdb', 'Miscellaneous Symbols', 0, -1, 0, 0),
  (2, 'SubsystemData', 'SubsystemData.mdb', '', 0, 0, -1, 0);

-- The rows a new connection line starts from. Applications: 1 Hydraulic, 2 Pneumatic, 3 Electrical.
INSERT INTO ConnectionLineType (LineTypeID, LineType, LineTypeInternalName) VALUES (1, 'Pipe', 'Pipe'), (2, 'Tube', 'Tube'), (3, 'Hose', 'Hose');
INSERT INTO PortType (PortTypeID, PortType) VALUES (1, 'Pressure'), (2, 'Tank'), (3, 'Work');
INSERT INTO PipeNTubeMaterial (MaterialID, Material) VALUES (1, 'Steel');
INSERT INTO ConnectionType (ConnectionTypeID, InternalName, ConnectionType, Layer, Color, LinePattern, LineWeight, ApplicationID, AllowEdit) VALUES
  (1, 'Pressure', 'Pressure', 'Pressure', '1', 'Continuous', '0.5', 1, 0),
  (2, 'Pneumatic', 'Pneumatic', 'Pneumatic', '5', 'Continuous', '0.5', 2, 0),
  (3, 'Wire', 'Wire', 'Wire', '7', 'Continuous', '0.25', 3, 0);
INSERT INTO LinkedConnectionLineWithLineType (ConnectionTypeID, LineTypeID) VALUES (1, 1), (1, 2), (1, 3), (2, 2);
INSERT INTO PortProperty (PropertyID, InternalName, DisplayName, PropertyDataType, UnitCategory, DisplayProperty, SortKey) VALUES
  (1, 'PortSize', 'Port Size', 1, 0, -1, 1), (2, 'Description', 'Description', 1, 0, -1, 2), (3, 'PortType', 'Port Type', 1, 0, -1, 3),
  (4, 'RatedPressure', 'Rated Pressure', 2, 2, -1, 4), (5, 'PressureLineMaxFlow', 'Pressure Line Max Flow', 2, 3, -1, 5),
  (6, 'ReturnLineMaxFlow', 'Return Line Max Flow', 2, 3, -1, 6), (7, 'CavityName', 'Cavity Name', 1, 0, -1, 7), (8, 'Mounting', 'Mounting', 1, 0, -1, 8),
  (9, 'NominalID', 'Nominal ID', 2, 1, -1, 9), (10, 'WithOring', 'With O-ring', 4, 0, 0, 10), (11, 'WithThroughBoltHoles', 'With Through Bolt Holes', 4, 0, 0, 11);
-- The properties of pipes, tubes and hoses, hidden, not editable and mandatory, with the links that
-- ConnectionLineData.UpdateDataBaseForConnectionLineProps and AddNewIDODAndOtherProperties make (ID, OD and wall thickness
-- in the Length category), and rated pressure, the other key of a pipe. Pipes and tubes show them all on Connections, hoses
-- the four that SaveHoseData asks for.
INSERT INTO ConnectionProperty (PropertyID, InternalName, DisplayName, PropertyDataType, UnitCategory, DisplayProperty, AllowEdit, MandatoryItem) VALUES
  (1, 'NominalSize', 'Nominal size', 1, 0, 0, 0, -1), (2, 'ID', 'ID', 2, 1, 0, 0, -1), (3, 'OD', 'OD', 2, 1, 0, 0, -1),
  (4, 'WallThickness', 'Wall thickness', 2, 1, 0, 0, -1), (5, 'Material', 'Material', 1, 0, 0, 0, -1), (6, 'RatedPressure', 'Rated pressure', 2, 2, 0, 0, -1);
INSERT INTO LinkConnectionProperty (ConnectionTypeID, PropertyID, SortKey) VALUES
  (1, 1, 1), (1, 2, 2), (1, 3, 3), (1, 4, 4), (1, 5, 5), (2, 1, 1), (2, 2, 2), (2, 3, 3), (2, 4, 4), (2, 5, 5), (3, 1, 1), (3, 2, 2), (3, 3, 3), (3, 4, 4), (3, 5, 5);
INSERT INTO LinkedPhysicalConnectionModelProperties (LineTypeID, PropertyID, SortKey) VALUES
  (1, 5, 1), (1, 1, 2), (1, 6, 3), (1, 2, 4), (1, 3, 5), (1, 4, 6), (2, 5, 1), (2, 1, 2), (2, 6, 3), (2, 2, 4), (2, 3, 5), (2, 4, 6),
  (3, 1, 1), (3, 6, 2), (3, 2, 3), (3, 3, 4);
