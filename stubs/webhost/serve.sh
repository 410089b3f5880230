#!/usr/bin/env bash
# Stand-in for the vendor's web host (update files for the starter, help and disclaimer pages for mitatix):
# maps the host names the programs use to 127.0.0.1, writes www/update/ from a mitatix build output folder,
# and serves www/ with python3 -m http.server on 127.0.0.1:80 (started in the background unless already serving it).
# Usage: serve.sh <mitatix build output folder>
set -euo pipefail
here="$(cd "$(dirname "$0")" && pwd)"
www="$here/www"
build="$(cd "${1:?usage: serve.sh <mitatix build output folder>}" && pwd)"
[ -f "$build/mitatix.exe" ] || { echo "serve.sh: no mitatix.exe in $build" >&2; exit 1; }

for host in mitatix.telmedor.example www.telmedor.de; do
    grep -qE "^127\.0\.0\.1[[:space:]]+$host([[:space:]]|\$)" /etc/hosts || echo "127.0.0.1 $host" >> /etc/hosts
done

# update/dependencies.xml: one entry per file of the build folder (subfolders are not taken);
# Version = the file's version (0.0.0.0 when it has none) + "+" + the start of its SHA-256, so any change counts;
# AliasName = its copy under update/files/.
rm -rf "$www/update"
mkdir -p "$www/update/files"
python3 - "$build" "$www/update" <<'PY'
import hashlib, os, shutil, struct, sys
from xml.sax.saxutils import escape
build, update = sys.argv[1], sys.argv[2]
entries = []
for name in sorted(os.listdir(build)):
    path = os.path.join(build, name)
    if not os.path.isfile(path):
        continue
    data = open(path, "rb").read()
    version = "0.0.0.0"
    i = data.find(b"\xbd\x04\xef\xfe")  # VS_FIXEDFILEINFO signature of a PE file's version resource
    if i >= 0:
        ms, ls = struct.unpack_from("<II", data, i + 8)
        version = "%d.%d.%d.%d" % (ms >> 16, ms & 0xFFFF, ls >> 16, ls & 0xFFFF)
    version += "+" + hashlib.sha256(data).hexdigest()[:10]
    shutil.copyfile(path, os.path.join(update, "files", name))
    entries.append("  <DependencyInfo>\n    <FileName>%s</FileName>\n    <Version>%s</Version>\n    <AliasName>files/%s</AliasName>\n  </DependencyInfo>\n"
                   % (escape(name), escape(version), escape(name)))
with open(os.path.join(update, "dependencies.xml"), "w", encoding="utf-8") as f:
    f.write('<?xml version="1.0" encoding="utf-8"?>\n<!-- Stand-in for the vendor\'s update list: written by stubs/webhost/serve.sh -->\n'
            '<ArrayOfDependencyInfo xmlns:xsi="http://www.w3.org/2001/XMLSchema-instance" xmlns:xsd="http://www.w3.org/2001/XMLSchema">\n'
            + "".join(entries) + "</ArrayOfDependencyInfo>\n")
print("serve.sh: %d files in update/dependencies.xml" % len(entries))
PY

# Serving already? (the running server must hand out this very dependencies.xml)
served() { python3 -c 'import sys,urllib.request; sys.exit(urllib.request.urlopen("http://127.0.0.1/update/dependencies.xml", timeout=2).read() != open(sys.argv[1],"rb").read())' "$www/update/dependencies.xml" 2>/dev/null; }
if ! served; then
    nohup python3 -m http.server 80 --bind 127.0.0.1 --directory "$www" > "${TMPDIR:-/tmp}/mitatix-webhost.log" 2>&1 &
    for _ in $(seq 50); do served && break; sleep 0.2; done
    served || { echo "serve.sh: the web host did not come up on 127.0.0.1:80 (see ${TMPDIR:-/tmp}/mitatix-webhost.log)" >&2; exit 1; }
fi
echo "serve.sh: serving $www on http://127.0.0.1:80 (mitatix.telmedor.example, www.telmedor.de)"
