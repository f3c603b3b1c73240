# Sourced by start.sh and test.sh: the environment the program and the stand-ins need (see README.md).
host="$(cd "$(dirname "${BASH_SOURCE[0]}")/.." && pwd)/src/bin/Debug/net48/host"
export systemroot="$host" SMS_ADMIN_UI_PATH="$host/console" PATH="$host/path:$PATH" MONO_IOMAP=all
export USERDOMAIN="${USERDOMAIN:-CORP}" USERNAME="${USERNAME:-JSMITH}"
