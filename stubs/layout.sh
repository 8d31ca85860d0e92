#!/usr/bin/env bash
# Makes the run folder $1, where Form1's fixed Windows paths find the stand-ins under Mono
# (../shared/JOBS.md): a folder literally named 'C:\Windows' holding oggdec.exe, the same folder
# again as C:/Windows, and an executable literally named 'C:\Windows\oggdec.exe'. Mono starts a
# script there, not a managed .exe, so oggdec.exe is a script that runs the stand-in built from
# stubs/oggdec. Beside them, 'mailto:feedback@sample-studio.example' takes the Send a Feedback link.
set -e
stub="$(cd "$(dirname "$0")" && pwd)/oggdec/bin/Debug/net48/OggdecStub.exe"
mkdir -p "$1/C:\\Windows" "$1/C:"
cd "$1"
printf '#!/bin/sh\n# Stand-in for oggdec.exe: runs stubs/oggdec.\nexec mono "%s" "$@"\n' "$stub" > 'C:\Windows/oggdec.exe'
ln -sfn '../C:\Windows' C:/Windows
cp 'C:\Windows/oggdec.exe' 'C:\Windows\oggdec.exe'
cat > mailto:feedback@sample-studio.example <<'SH'
#!/bin/sh
# Stand-in for the shell's handling of mailto: under Mono: hands the address to xdg-open.
exec xdg-open mailto:feedback@sample-studio.example
SH
chmod +x 'C:\Windows/oggdec.exe' 'C:\Windows\oggdec.exe' mailto:feedback@sample-studio.example
