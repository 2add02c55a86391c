# Sourced by ./start and tests/run (see README): the stand-ins of this folder for the hosts that
# RalbeTia finds on Windows. Builds the vendor site's stand-in and runs it until the shell ends.
stubs=$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)
dotnet build "$stubs/vendorsite" -nologo -v q
export MONO_IOMAP=all PATH="$stubs/bin:$PATH" VENDOR_SITE_DIR="${VENDOR_SITE_DIR:-$stubs/site}"
port=${VENDOR_SITE_PORT:-8642}
export http_proxy="http://127.0.0.1:$port"
# The per-user Run key that every Windows machine has; Mono's registry starts without it.
mkdir -p ~/.mono/registry/CurrentUser/software/microsoft/windows/currentversion/run "$VENDOR_SITE_DIR/program"
mono "$stubs/vendorsite/bin/Debug/net48/VendorSite.exe" "$port" "$VENDOR_SITE_DIR" &
trap "kill $!" EXIT
