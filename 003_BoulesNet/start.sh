#!/bin/sh
# Starts BoulesNet under Mono.
# - Makes the SQLite database from data/BoulesNet.sql (Debian's sqlite3) when the file is missing.
# - Registers it as the ODBC data source "BoulesNet" in Mono's registry files (HKCU
#   Software\ODBC\ODBC.INI, kept under ~/.mono/registry), DBQ pointing at the local file: that is
#   where FCONNX01 (GetDSN_ODBC) lists the data sources of the login.
# - Runs the built program: BOULESNET_EXE overrides the path of BoulesNet.exe, BOULESNET_DB that of
#   the database file. Extra arguments go to the program (/D:<source> /U:<user> /P:<password>).
# - The program reads and writes dates day first (FMAIN001.InitVarCulture), as on the Swiss machines
#   it is made for: it runs in the culture BOULESNET_LANG, de_CH.UTF-8 unless set (Mono's fr-CH shows the percent sign as U+066A).
set -e

# 001_AdMinGenNet/start.sh runs this script for AdMinGenNet (MINIGENE_APP, MINIGENE_HOME).
HERE=${MINIGENE_HOME:-$(cd "$(dirname "$0")" && pwd)}
DSN=${MINIGENE_APP:-BoulesNet}
DB=${BOULESNET_DB:-$HERE/data/$DSN.db}
EXE=${BOULESNET_EXE:-$HERE/src/bin/Debug/net48/$DSN.exe}

if [ ! -f "$DB" ]; then
    mkdir -p "$(dirname "$DB")"
    sqlite3 "$DB" < "$HERE/data/$DSN.sql"
fi
DB=$(cd "$(dirname "$DB")" && pwd)/$(basename "$DB")

ODBC="$HOME/.mono/registry/CurrentUser/software/odbc/odbc.ini"
SOURCES="$ODBC/odbc data sources/values.xml"
mkdir -p "$ODBC/odbc data sources" "$ODBC/$(echo "$DSN" | tr 'A-Z' 'a-z')"
if [ ! -f "$SOURCES" ]; then
    printf '<values>\n</values>\n' > "$SOURCES"
fi
if ! grep -q "name=\"$DSN\"" "$SOURCES"; then
    sed -i "s|</values>|<value name=\"$DSN\"\ntype=\"string\">Microsoft Access Driver (*.mdb, *.accdb)</value>\n</values>|" "$SOURCES"
fi
DBQ=$(printf '%s' "$DB" | sed 's/&/\&amp;/g; s/</\&lt;/g; s/>/\&gt;/g')
printf '<values>\n<value name="DBQ"\ntype="string">%s</value>\n</values>\n' "$DBQ" \
    > "$ODBC/$(echo "$DSN" | tr 'A-Z' 'a-z')/values.xml"

MONO_IOMAP=all
LANG=${BOULESNET_LANG:-de_CH.UTF-8}
LC_ALL=$LANG
export MONO_IOMAP LANG LC_ALL
exec mono "$EXE" "$@"
