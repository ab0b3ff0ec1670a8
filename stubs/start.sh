#!/usr/bin/env bash
# Builds and starts the stand-ins of the hosts the program talks to (stubs/SalesforceServer: Salesforce
# partner SOAP/Metadata/Bulk/REST APIs, licence server, BriteVerify) on localhost, sets up the HTTPS
# certificate and makes Mono trust it, and points the program at the stand-in through its own settings
# and, once built, its config's licence address.
#   stubs/start.sh          start (or restart) the stand-ins and write the settings
#   stubs/start.sh run ...  the same, then start the program under Xvfb (extra arguments go to it)
#   stubs/start.sh stop     stop the stand-ins started here
# Ports: SF_HTTP_PORT (default 8780) and SF_HTTPS_PORT (default 8743).
set -euo pipefail

STUBS="$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)"
ROOT="$(dirname "$STUBS")"
PROJ="$STUBS/SalesforceServer"
RUN="$PROJ/.run"
HTTP_PORT="${SF_HTTP_PORT:-8780}"
HTTPS_PORT="${SF_HTTPS_PORT:-8743}"
mkdir -p "$RUN"

stop() {
  if [[ -f "$RUN/server.pid" ]]; then
    local pid; pid="$(cat "$RUN/server.pid")"
    if kill -0 "$pid" 2>/dev/null; then
      kill "$pid"
      for _ in $(seq 50); do kill -0 "$pid" 2>/dev/null || break; sleep 0.1; done
    fi
    rm -f "$RUN/server.pid"
  fi
}

if [[ "${1:-}" == "stop" ]]; then stop; echo "stand-ins stopped"; exit 0; fi

# --- certificate: a local CA and a server certificate for localhost signed by it ---
if [[ ! -s "$RUN/server.pem" || ! -s "$RUN/ca.pem" ]] || ! openssl x509 -checkend 86400 -noout -in "$RUN/server.pem" >/dev/null 2>&1; then
  openssl req -x509 -newkey rsa:2048 -nodes -days 3650 -subj "/CN=Salesforce stand-in local CA" \
    -keyout "$RUN/ca.key" -out "$RUN/ca.pem" \
    -addext "basicConstraints=critical,CA:TRUE" -addext "keyUsage=critical,keyCertSign,cRLSign" >/dev/null 2>&1
  openssl req -newkey rsa:2048 -nodes -subj "/CN=localhost" -keyout "$RUN/server.key" -out "$RUN/server.csr" >/dev/null 2>&1
  printf 'basicConstraints=CA:FALSE\nkeyUsage=critical,digitalSignature,keyEncipherment\nextendedKeyUsage=serverAuth\nsubjectAltName=DNS:localhost\n' > "$RUN/server.ext"
  openssl x509 -req -in "$RUN/server.csr" -CA "$RUN/ca.pem" -CAkey "$RUN/ca.key" -CAcreateserial -days 825 -sha256 \
    -extfile "$RUN/server.ext" -out "$RUN/server.pem" >/dev/null 2>&1
  rm -f "$RUN/server.csr" "$RUN/server.ext"
fi

# --- Mono trusts the local CA, in the user's stores only: the BTLS store (~/.config/.mono/new-certs/Trust,
# one PEM file named by the subject hash) and the legacy store (certmgr). cert-sync is not used: it would
# replace the whole user store with this one certificate.
TRUST="$HOME/.config/.mono/new-certs/Trust"
mkdir -p "$TRUST"
cp "$RUN/ca.pem" "$TRUST/$(openssl x509 -hash -noout -in "$RUN/ca.pem").0"
if command -v certmgr >/dev/null 2>&1; then
  openssl x509 -in "$RUN/ca.pem" -outform DER -out "$RUN/ca.cer"
  certmgr -add -c Trust "$RUN/ca.cer" > "$RUN/certmgr.log" 2>&1 < /dev/null || true
fi

# --- build and start the server ---
stop
dotnet build "$PROJ/SalesforceServer.csproj" -c Release -nologo -v q > "$RUN/build.log" 2>&1 \
  || { echo "build of SalesforceServer failed, see $RUN/build.log" >&2; tail -20 "$RUN/build.log" >&2; exit 1; }
SF_HTTP_PORT="$HTTP_PORT" SF_HTTPS_PORT="$HTTPS_PORT" SF_CERT="$RUN/server.pem" SF_KEY="$RUN/server.key" \
  setsid nohup dotnet "$PROJ/bin/Release/net10.0/SalesforceServer.dll" > "$RUN/server.log" 2>&1 < /dev/null &
echo $! > "$RUN/server.pid"
for _ in $(seq 120); do
  if curl -sf "http://localhost:$HTTP_PORT/" >/dev/null && curl -sf --cacert "$RUN/ca.pem" "https://localhost:$HTTPS_PORT/" >/dev/null; then break; fi
  if ! kill -0 "$(cat "$RUN/server.pid")" 2>/dev/null; then echo "stand-in server exited, see $RUN/server.log" >&2; tail -20 "$RUN/server.log" >&2; exit 1; fi
  sleep 0.5
done
curl -sf "http://localhost:$HTTP_PORT/" >/dev/null || { echo "stand-in server does not answer, see $RUN/server.log" >&2; exit 1; }

# --- point the program at the stand-in: its GetSetting("DemandTools","Globals",...) values under Mono ---
SETTINGS="$HOME/.mono/registry/CurrentUser/software/vb and vba program settings/demandtools"
ENDPOINT="http://localhost:$HTTP_PORT/services/Soap/u/44.0"
BRITEVERIFY="http://localhost:$HTTP_PORT/briteverify"
# The endpoint, EmailConnect's BriteVerify list-job URLs, and the login form's user name/password tab
# rather than its OAuth tab.
python3 - "$SETTINGS" "$ENDPOINT" "$BRITEVERIFY" <<'PY'
import os, sys, xml.etree.ElementTree as ET
base, endpoint, bv = sys.argv[1], sys.argv[2], sys.argv[3]
for section, pairs in (("globals", (("EndPoint", endpoint), ("UseEndpointURL", "True"), ("BVAPI_Old", bv + "/api/list_jobs"),
                                    ("BVAPI_New", bv + "/api/v1/public/list_jobs"))), ("login", (("OAuthLogin", "False"),))):
    path = os.path.join(base, section, "values.xml")
    os.makedirs(os.path.dirname(path), exist_ok=True)
    root = ET.parse(path).getroot() if os.path.exists(path) and os.path.getsize(path) > 0 else ET.Element("values")
    for name, value in pairs:
        for old in [v for v in root.findall("value") if v.get("name") == name]:
            root.remove(old)
        v = ET.SubElement(root, "value", name=name, type="string"); v.text = value
    ET.ElementTree(root).write(path, encoding="utf-8")
PY

# The licence service address of the built program (App.config names port 8780).
CONFIG="$ROOT/src/DemandTools/bin/Debug/net48/DemandTools.exe.config"
if [[ -f "$CONFIG" ]]; then sed -i "s#http://localhost:[0-9]*/licence/#http://localhost:$HTTP_PORT/licence/#" "$CONFIG"; fi

cat <<EOF
Stand-ins up (log: $RUN/server.log, pid $(cat "$RUN/server.pid")).
  Salesforce login endpoint (set as the program's EndPoint): $ENDPOINT
  user admin@example.com  password Welcome123
  metadata/bulk/REST over https://localhost:$HTTPS_PORT/stub.salesforce.com/... (CA: $RUN/ca.pem, trusted by Mono)
  licence (VesAuth JSON):      http://localhost:$HTTP_PORT/licence/ves
  licence (DemandToolsAuth):   http://localhost:$HTTP_PORT/licence/soap
  BriteVerify single address:  http://localhost:$HTTP_PORT/briteverify/emails.json
  BriteVerify list jobs:       http://localhost:$HTTP_PORT/briteverify/api/v1/public/list_jobs (and /briteverify/api/list_jobs;
                               set as EmailConnect's BVAPI_New and BVAPI_Old)
EOF

if [[ "${1:-}" == "run" ]]; then
  shift
  EXE="$ROOT/src/DemandTools/bin/Debug/net48/DemandTools.exe"
  [[ -f "$EXE" ]] || { echo "$EXE not built yet" >&2; exit 1; }
  cd "$ROOT"
  MONO_IOMAP=all exec xvfb-run -a -s "-screen 0 1600x1000x24" mono "$EXE" "$@"
fi
