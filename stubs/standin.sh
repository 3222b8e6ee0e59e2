# Sourced by start.sh and tests/run.sh: starts the stand-in server (stubs/Server) on this
# machine's loopback address, points the ServerUrl setting of each config file named as an
# argument at it, and puts the cmd.exe stand-in (stubs/cmd) where Process.Start finds it.
# STANDIN_LOG is the file the server prints to; stop it with: kill "$STANDIN_PID".
stubs_dir=$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)
STANDIN_URL="http://127.0.0.1:${STANDIN_PORT:-18085}"
export STANDIN_LOG="${STANDIN_LOG:-$stubs_dir/Server/bin/standin.log}"
mono "$stubs_dir/Server/bin/Debug/net48/StandInServer.exe" "$STANDIN_URL/" > "$STANDIN_LOG" 2>&1 &
STANDIN_PID=$!
for config in "$@"; do
  sed -i "s|key=\"ServerUrl\" value=\"[^\"]*\"|key=\"ServerUrl\" value=\"$STANDIN_URL\"|" "$config"
done
export PATH="$stubs_dir/cmd:$PATH"
until grep -q Listening "$STANDIN_LOG" 2>/dev/null; do kill -0 "$STANDIN_PID" || exit 1; sleep 0.2; done
