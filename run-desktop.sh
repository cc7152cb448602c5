#!/bin/sh
# Starts the NorthWind desktop program (NorthWindUI) the way a user does: builds it if needed,
# makes the SQLite database from database/NorthWind.sql if missing (run/NorthWind.db), points
# the program's config at it and runs it under Mono (under Xvfb when there is no display).
# Usage: ./run-desktop.sh [--rebuild]
set -e
ROOT=$(cd "$(dirname "$0")" && pwd)
PROJ="$ROOT/001_NorthWindUI/src/NorthWindUI.vbproj"
BIN="$ROOT/001_NorthWindUI/src/bin/Debug"
RUN="$ROOT/run"
DB="$RUN/NorthWind.db"

# Build when asked, when the program is missing, or when a source is newer than it.
if [ "$1" = "--rebuild" ] || [ ! -f "$BIN/NorthWindUI.exe" ] || \
   [ -n "$(find "$ROOT" -path "$ROOT/run" -prune -o \( -name '*.vb' -o -name '*.cs' -o -name '*.resx' -o -name '*proj' -o -name 'App.config' -o -name 'NorthWind_lay.xml' \) -newer "$BIN/NorthWindUI.exe" -not -path '*/obj/*' -not -path '*/bin/*' -not -path '*/tests/*' -print -quit)" ]; then
  echo "Building NorthWindUI..."
  dotnet build "$PROJ" -nologo -v q "-clp:NoSummary;ErrorsOnly"
fi

# The database, made once from the SQL script.
mkdir -p "$RUN"
if [ ! -f "$DB" ]; then
  echo "Making $DB from database/NorthWind.sql"
  sqlite3 "$DB" < "$ROOT/database/NorthWind.sql"
fi

# The program reads its DataSource setting from NorthWindUI.exe.config.
CONFIG="$BIN/NorthWindUI.exe.config"
sed -i "s|<add key=\"DataSource\" value=\"[^\"]*\"|<add key=\"DataSource\" value=\"Data Source=$DB;Version=3;FailIfMissing=True\"|" "$CONFIG"

cd "$BIN"
export MONO_IOMAP=all
if [ -z "$DISPLAY" ]; then
  exec xvfb-run -a -s "-screen 0 1280x900x24" mono NorthWindUI.exe
else
  exec mono NorthWindUI.exe
fi
