#!/usr/bin/env bash
# Starts TransImporterQO here, as installed on Windows: builds it into run/ProgramFiles/LorveTor/TransImporterQO,
# points the Windows folders the program reads (Public, ALLUSERSPROFILE, ProgramFiles, LOCALAPPDATA, APPDATA,
# USERPROFILE; HOME and MONO_REGISTRY_PATH for Mono's registry) into run/ (RUN_DIR; NO_BUILD=1 runs the program
# already there), starts the sign-in relay stand-in, puts the browser stand-in on the PATH and runs the program
# with Mono (under Xvfb when there is no display). Arguments are passed to the program (its command-line switches).
set -euo pipefail
root=$(cd "$(dirname "$0")" && pwd)
run=${RUN_DIR:-$root/run}
prog=$run/ProgramFiles/LorveTor/TransImporterQO
build() { dotnet build "$1" -o "$2" -nologo -v:q -clp:ErrorsOnly >&2; }
if [ -z "${NO_BUILD:-}" ]; then
  build "$root/TransImporterQO/src/TransImporterQO.vbproj" "$prog"
  build "$root/stubs/SignInRelay/SignInRelay.vbproj" "$run/SignInRelay"
  build "$root/stubs/Browser/Browser.vbproj" "$run/Browser"
fi
export Public=$run/Public ALLUSERSPROFILE=$run/Public ProgramFiles=$run/ProgramFiles
export LOCALAPPDATA=$run/LocalAppData APPDATA=$run/AppData USERPROFILE=$run/User HOME=$run/User
export XDG_DATA_HOME=$run/LocalAppData MONO_REGISTRY_PATH=$run/Registry MONO_IOMAP=all
mkdir -p "$Public/Documents" "$LOCALAPPDATA" "$APPDATA" "$USERPROFILE"
# The Windows version the program reads from the registry (Mono keeps HKLM in MONO_REGISTRY_PATH).
ver="$MONO_REGISTRY_PATH/LocalMachine/software/microsoft/windows nt/currentversion"
[ -f "$ver/values.xml" ] || { mkdir -p "$ver"; printf '%s\n' '<values>' '<value name="ProductName" type="string">Windows 10 Pro</value>' \
  '<value name="CurrentVersion" type="string">6.3</value>' '</values>' > "$ver/values.xml"; }
# The relay's address is the OAuth2URL setting of the program's config; its key is the program's TheCyberKey.
url=$(sed -n 's/.*key="OAuth2URL" value="\([^"]*\)".*/\1/p' "$prog/TransImporterQO.exe.config")
mono "$run/SignInRelay/SignInRelay.exe" "$url" "$root/stubs/Companies.txt" YOUR_CYBER_KEY &
relay=$!
trap 'kill $relay 2>/dev/null' EXIT
export PATH=$root/stubs/Browser:$PATH BROWSER_EXE=$run/Browser/Browser.exe
# The program restarts itself (a profile switch, a reconnect) as a new instance that keeps its output; reading that
# output to its end waits for every instance, so the relay (and Xvfb) serve them all.
if [ -n "${DISPLAY:-}" ]; then
  mono "$prog/TransImporterQO.exe" "$@"
else
  xvfb-run -a -s "-screen 0 1280x1024x24" bash -c 'mono "$@" | cat' start "$prog/TransImporterQO.exe" "$@"
fi | cat
