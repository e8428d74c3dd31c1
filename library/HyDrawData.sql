-- HyDrawData.mdb: connection lines (types, properties, pipes and tubes), as the SQL of ConnectionLineData reads and
-- writes them. Access types; the OleDb stand-in (stubs/OleDb) keeps the file as SQLite. Text compares without case.
-- Each connection property with its own values has a table TableName<property> (LineID, value), which
-- ConnectionLineData creates with the property.
CREATE TABLE ConnectionType (ConnectionTypeID INTEGER CONSTRAINT PrimaryKey PRIMARY KEY, InternalName TEXT(50) COLLATE NOCASE UNIQUE, ConnectionType TEXT(50) COLLATE NOCASE,
  Layer TEXT(50) COLLATE NOCASE, Color TEXT(50) COLLATE NOCASE, LinePattern TEXT(50) COLLATE NOCASE, LineWeight TEXT(20) COLLATE NOCASE, ApplicationID long, AllowEdit YESNO);
CREATE TABLE ConnectionProperty (PropertyID INTEGER CONSTRAINT PrimaryKey PRIMARY KEY, InternalName TEXT(50) COLLATE NOCASE UNIQUE, DisplayName TEXT(50) COLLATE NOCASE,
  PropertyDataType long, UnitCategory long, DisplayProperty YESNO, AllowEdit YESNO, MandatoryItem YESNO);
CREATE TABLE ConnectionDesignProperty (PropertyID INTEGER CONSTRAINT PrimaryKey PRIMARY KEY, InternalName TEXT(50) COLLATE NOCASE UNIQUE, DisplayName TEXT(50) COLLATE NOCASE,
  PropertyDataType long, UnitCategory long, DisplayProperty YESNO, AllowEdit YESNO, MandatoryItem YESNO);
CREATE TABLE ConnectionDisplayProperties (PropertyID INTEGER CONSTRAINT PrimaryKey PRIMARY KEY, InternalName TEXT(50) COLLATE NOCASE UNIQUE, DisplayName TEXT(50) COLLATE NOCASE);
CREATE TABLE ConnectionDisplayPropertyInfo (DisplayPropID long, PropertyID long, isDesignProperty LOGICAL, Prefix TEXT(20) COLLATE NOCASE, Suffix TEXT(20) COLLATE NOCASE, ShowUnit LOGICAL, PropIndex Integer);
CREATE TABLE LinkConnectionProperty (ConnectionTypeID long, PropertyID long, SortKey long);
CREATE TABLE LinkConnectionDesignProperty (ConnectionTypeID long, PropertyID long, SortKey long);
CREATE TABLE LinkConnectionDisplayProperty (ConnectionTypeID long, PropertyID long, isVisible LOGICAL);
CREATE TABLE ConnectionLineType (LineTypeID INTEGER CONSTRAINT PrimaryKey PRIMARY KEY, LineType TEXT(20) COLLATE NOCASE, LineTypeInternalName TEXT(20) COLLATE NOCASE);
CREATE TABLE LinkedConnectionLineWithLineType (ConnectionTypeID long, LineTypeID long);
CREATE TABLE LinkedPhysicalConnectionModelProperties (LineTypeID long, PropertyID long, SortKey long);
CREATE TABLE LinkedPhysicalConnectionDesignProperties (LineTypeID long, PropertyID long, SortKey long);
CREATE TABLE LinkedPhysicalConnectionDisplayProperties (LineTypeID long, PropertyID long, isVisible LOGICAL);
CREATE TABLE PipeNTubeMaterial (MaterialID INTEGER CONSTRAINT PrimaryKey PRIMARY KEY, Material TEXT(50) COLLATE NOCASE);
CREATE TABLE PipesNTubes (LineID INTEGER CONSTRAINT PrimaryKey PRIMARY KEY, LineTypeID long, MaterialID long, RatedPressure Double, NominalSize TEXT(20) COLLATE NOCASE,
  ID Double, OD Double, WallThickness Double);

-- The rows a new connection line starts from. Applications: 1 Hydraulic, 2 Pneumatic, 3 Electrical.
INSERT INTO ConnectionLineType (LineTypeID, LineType, LineTypeInternalName) VALUES (1, 'Pipe', 'Pipe'), (2, 'Tube', 'Tube'), (3, 'Hose', 'Hose');
INSERT INTO PipeNTubeMaterial (MaterialID, Material) VALUES (1, 'Steel');
INSERT INTO ConnectionType (ConnectionTypeID, InternalName, ConnectionType, Layer, Color, LinePattern, LineWeight, ApplicationID, AllowEdit) VALUES
  (1, 'Pressure', 'Pressure', 'Pressure', '1', 'Continuous', '0.5', 1, 0),
  (2, 'Pneumatic', 'Pneumatic', 'Pneumatic', '5', 'Continuous', '0.5', 2, 0),
  (3, 'Wire', 'Wire', 'Wire', '7', 'Continuous', '0.25', 3, 0);
INSERT INTO LinkedConnectionLineWithLineType (ConnectionTypeID, LineTypeID) VALUES (1, 1), (1, 2), (1, 3), (2, 2);
