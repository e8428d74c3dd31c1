#!/usr/bin/env bash
# Lays out a library folder for the program from the schema files beside this script:
#   DEST/Data/ComponentData.mdb, DEST/Data/HyDrawData.mdb, DEST/Data/GeometryData.mdb
#   DEST/Symbol Library/Miscellaneous Symbols/MenuData/Miscellaneous Symbols.mdb (+ Symbols/)
#   DEST/SubSystems/MenuData/SubsystemData.mdb (+ Symbols/)
#   DEST/SQL Server/<catalog>.mdf: the same databases as SQL Server catalogs for the SQL Server library mode: HyDrawLibrary,
#     the one catalog that Options' "Database Name" names, holds the tables of ComponentData, HyDrawData and GeometryData;
#     each symbol library is a catalog of its own, named by its database file (Miscellaneous Symbols, SubsystemData)
# and, with a second argument, the template a new symbol library is copied from: PROGRAM_DIR/Templates/SymbolLibraryTemplate.mdb.
# Each .mdb/.mdf is a SQLite file, as the OleDb stand-in in stubs/OleDb reads it. Existing files are left as they are.
# Usage: library/make-library.sh DEST [PROGRAM_DIR]      (the program's default DEST: $HYDRAW_LIBRARY or ~/HyDraw Library)
set -euo pipefail
here="$(cd "$(dirname "$0")" && pwd)"
dest="${1:?usage: make-library.sh DEST [PROGRAM_DIR]}"
make() { # make FILE SCHEMA...: Access keeps True as -1, SQL Server (a .mdf catalog) as 1
  [ -e "$1" ] && return 0
  mkdir -p "$(dirname "$1")"
  rm -f "$1.part"
  case "$1" in
    *.mdf) (cd "$here" && cat "${@:2}") | sed -E 's/(^|[ ,(])-1([,)])/\11\2/g' | sqlite3 -bail "$1.part" ;;
    *) (cd "$here" && cat "${@:2}") | sqlite3 -bail "$1.part" ;;
  esac
  mv "$1.part" "$1" # only a whole database takes the name, so a failed run is made again next time
}
make "$dest/Data/ComponentData.mdb" ComponentData.sql
make "$dest/Data/HyDrawData.mdb" HyDrawData.sql
make "$dest/Data/GeometryData.mdb" GeometryData.sql
make "$dest/Symbol Library/Miscellaneous Symbols/MenuData/Miscellaneous Symbols.mdb" SymbolLibrary.sql
make "$dest/SubSystems/MenuData/SubsystemData.mdb" SymbolLibrary.sql
mkdir -p "$dest/Symbol Library/Miscellaneous Symbols/Symbols" "$dest/SubSystems/Symbols"
make "$dest/SQL Server/HyDrawLibrary.mdf" ComponentData.sql HyDrawData.sql GeometryData.sql
make "$dest/SQL Server/Miscellaneous Symbols.mdf" SymbolLibrary.sql
make "$dest/SQL Server/SubsystemData.mdf" SymbolLibrary.sql
if [ $# -gt 1 ]; then make "$2/Templates/SymbolLibraryTemplate.mdb" SymbolLibrary.sql; fi
