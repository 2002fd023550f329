#!/usr/bin/env bash
# Starts PELTANO as a user would: builds it, puts the stand-in programs beside it, seeds the
# installer's registry values, starts the local SMTP/POP3/FTP servers and runs the program
# (under Xvfb with a window manager when there is no display: the forms refresh on activation).  usage: ./start.sh [--no-run]
set -euo pipefail
cd "$(dirname "$0")"
dotnet build src/PELTANO.vbproj -nologo -v q
dotnet build stubs/programs/StandIn.vbproj -nologo -v q
APP=$PWD/src/bin/Debug
for f in NAB01.exe NAC01.exe NAC41.exe NSA01 NKA01; do cp -r "stubs/programs/bin/$f" "$APP/"; done
# HKCR\<RegistryPath>\Version as the installer writes it (Mono's registry; NPA01 left out:
# a program not installed on this PC). PELTANO 0x01000000 = 1.0.0, the N9010 row's version.
for k in peltano kaa01 nka01 nca01 nsa01 nba01; do
  mkdir -p "/etc/mono/registry/ClassesRoot/$k"
  printf '<values>\n<value name="Version"\ntype="int">16777216</value>\n</values>\n' > "/etc/mono/registry/ClassesRoot/$k/values.xml"
done
# The program takes the system ANSI code page (Encoding.Default, VB file I/O) to be Shift_JIS, as
# on a Japanese Windows: Mono follows the locale's charset.
[ -d /usr/lib/locale/ja_JP.SJIS ] || localedef -f SHIFT_JIS -i ja_JP ja_JP.SJIS 2>/dev/null || true
# servers: started once, shared by every run and test on this machine
case "$(bash stubs/servers/servers.sh status)" in *stopped*) bash stubs/servers/servers.sh start ;; esac
[ "${1:-}" = "--no-run" ] && exit 0
cd "$APP"
export MONO_IOMAP=all LC_ALL=ja_JP.SJIS
if [ -n "${DISPLAY:-}" ]; then exec mono PELTANO.exe; else exec xvfb-run -a sh -c '(openbox >/dev/null 2>&1 &) ; exec mono PELTANO.exe'; fi
