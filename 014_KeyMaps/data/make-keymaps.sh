#!/usr/bin/env bash
# Makes the two key-map templates the build copies beside App.exe (needs the sqlite3 command):
# KeyMap1.db (Web keys) and KeyMap2.db (Standard keys), each KeyMap.sql plus its key set.
set -euo pipefail
cd "$(dirname "$0")"
rm -f KeyMap1.db KeyMap2.db
cat KeyMap.sql web.sql | sqlite3 KeyMap1.db
cat KeyMap.sql standard.sql | sqlite3 KeyMap2.db
