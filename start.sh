#!/bin/sh
# Starts SerialNumber (default) or ResiNum here under Mono: builds it, lays what it needs when missing
# (~/Database/PN/DB_PN.MDB from the shipped schema, the payroll host's KYUUYO/SYOKUIN/KIHON.MDB from
# stubs/Payroll in ~/Database/Kyuyo, and the [DATABASE] entries of ~/.config/evtarex/PN.ini pointing at them),
# then runs it in Japanese culture, under xvfb-run when there is no display. Needs the sqlite3 CLI.
set -e
app=${1:-SerialNumber}
case $app in
  SerialNumber) proj=002_SerialNumber ;;
  ResiNum) proj=003_ResiNum ;;
  *) echo "usage: $0 [SerialNumber|ResiNum]" >&2; exit 2 ;;
esac
root=$(cd "$(dirname "$0")" && pwd)
dotnet build "$root/$proj/src/$app.vbproj" -nologo -v q
pn=$HOME/Database/PN
kyuyo=$HOME/Database/Kyuyo
mkdir -p "$pn" "$kyuyo" "$HOME/.config/evtarex"
[ -f "$pn/DB_PN.MDB" ] || sqlite3 "$pn/DB_PN.MDB" < "$root/002_SerialNumber/src/DB_PN.sql"
for db in KYUUYO SYOKUIN KIHON; do
  [ -f "$kyuyo/$db.MDB" ] || sqlite3 "$kyuyo/$db.MDB" < "$root/stubs/Payroll/$db.sql"
done

# "Pn.ini" and "PN.ini" are one file to the program; a key that names no existing file is set anew.
ini=$(find "$HOME/.config/evtarex" -maxdepth 1 -iname pn.ini | head -n 1)
ini=${ini:-$HOME/.config/evtarex/PN.ini}
grep -qx '\[DATABASE\]' "$ini" 2>/dev/null || echo '[DATABASE]' >> "$ini"
for entry in "PN_DATA=$pn/DB_PN.MDB" "KYUYO_DATA=$kyuyo/KYUUYO.MDB" "SYOKUIN_DATA=$kyuyo/SYOKUIN.MDB" "KIHON_DATA=$kyuyo/KIHON.MDB"; do
  key=${entry%%=*}
  file=$(sed -n "/^\[DATABASE\]\$/,/^\[/s/^$key=//p" "$ini" | tr '\\' /)
  [ -n "$file" ] && [ -f "$file" ] && continue
  sed -i "/^\[DATABASE\]\$/,/^\[/{/^$key=/d}" "$ini"
  sed -i "/^\[DATABASE\]\$/a $entry" "$ini"
done

cd "$root/$proj/src/bin/Debug/net48"
export LANG=ja_JP.UTF-8 MONO_IOMAP=all
if [ -n "$DISPLAY" ]; then
  exec mono "$app.exe"
fi
exec xvfb-run -a -s "-screen 0 1280x1024x24" mono "$app.exe"
