#!/usr/bin/env bash
# Starts PrivoLia against the stand-in project server on this machine:  bash start.sh [data folder]
# The server (stubs/Server) serves the data folder on 127.0.0.1:7778; the program's local settings
# (Mono's registry) point its data folder and every server address at this machine.
set -eu
cd "$(dirname "$0")"
data=$(realpath -m "${1:-$HOME/PrivoLiaData}")
mkdir -p "$data" "$data-temp"
dotnet build stubs/Server -nologo -v q
dotnet build src -nologo -v q
mono stubs/Server/bin/Debug/net48/PrivoLiaServer.exe "$data" 7778 &
server=$!
trap 'kill $server' EXIT
# The program starts once the server listens (or stops if the server has exited).
until (exec 3<>/dev/tcp/127.0.0.1/7778) 2>/dev/null; do
  kill -0 $server 2>/dev/null || { echo "The server did not start." >&2; exit 1; }
  sleep 0.2
done
python3 - "$HOME/.mono/registry/CurrentUser/software/vb and vba program settings/privolia/default settings/values.xml" "$data" <<'PY'
import os, sys, xml.etree.ElementTree as ET
path, data = sys.argv[1], sys.argv[2]
os.makedirs(os.path.dirname(path), exist_ok=True)
root = ET.parse(path).getroot() if os.path.exists(path) else ET.Element('values')
settings = {'Saved': 'True', 'PMPath': data, 'PTTempDir': data + '-temp', 'SavedLocalIP': '127.0.0.1',
            'SavedRemoteIP': '127.0.0.1', 'SavedRemoteIPFailover': '127.0.0.1', 'LoadBySSL': 'False'}
for value in list(root):
    if value.get('name') in settings: root.remove(value)
for name, text in settings.items():
    ET.SubElement(root, 'value', name=name, type='string').text = text
ET.ElementTree(root).write(path)
PY
export MONO_IOMAP=all
if [ -n "${DISPLAY:-}" ]; then mono src/bin/Debug/net48/PrivoLia.exe; else xvfb-run -a mono src/bin/Debug/net48/PrivoLia.exe; fi
