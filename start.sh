#!/usr/bin/env bash
# Starts the program as a user does: builds it when it isn't built, creates the database on first
# start (scripts/install-db.sh), gives it a display (Xvfb when there is none) and the stand-in servers,
# then runs it under Mono with MONO_IOMAP=all.
set -u
cd "$(dirname "$0")"
exe=TesseraSanitariaMensile2024/src/bin/Debug/TesseraSanitariaMensile2024.exe
[ -f "$exe" ] || dotnet build TesseraSanitaria.slnx -nologo -v q -clp:ErrorsOnly || exit 1
scripts/install-db.sh || exit 1
. scripts/services.sh
# The update check starts PathLiveUpdate & "SyveTec.exe": unless set, the updater stand-in's build folder.
csharp -e 'var k = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(@"Software\VB and VBA Program Settings\ZallaFenLiveUpdate\Costanti"); if (k.GetValue("PathLiveUpdate") == null) k.SetValue("PathLiveUpdate", "'"$PWD"'/stubs/SyveTec/bin/Debug/");'
exec mono "$exe" "$@"
