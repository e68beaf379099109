#!/bin/sh
# Starts AdMinGenNet under Mono, as 003_BoulesNet/start.sh starts BoulesNet: makes the SQLite database from
# data/AdMinGenNet.sql when the file is missing, registers it as the ODBC data source "AdMinGenNet" in Mono's
# registry files (DBQ pointing at the local file), and runs AdMinGenNet.exe with MONO_IOMAP=all in the
# de-CH culture. ADMINGENNET_EXE, ADMINGENNET_DB and ADMINGENNET_LANG override the exe, the database file
# and the culture. Extra arguments go to the program (/D:<source> /U:<user> /P:<password>).
HERE=$(cd "$(dirname "$0")" && pwd)
MINIGENE_APP=AdMinGenNet MINIGENE_HOME=$HERE BOULESNET_EXE=$ADMINGENNET_EXE BOULESNET_DB=$ADMINGENNET_DB \
    BOULESNET_LANG=$ADMINGENNET_LANG exec sh "$HERE/../003_BoulesNet/start.sh" "$@"
