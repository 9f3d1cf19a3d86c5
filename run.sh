#!/usr/bin/env bash
# Builds the launcher, the stand-in tool and the tests; then "test" runs the tests, "start"
# starts the launcher over the sample install in stubs/install. Both need an X display.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build tests -nologo -v q
case "${1:-}" in
test)
	exec mono "${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" \
		tests/bin/Debug/net48/FHSimulatorLauncher.Tests.dll -noshadow ;;
start)
	# The stand-in goes in under each tool's name; SIM-6.20-lite has no batch management tool.
	standin=stubs/ToolStandIn/bin/Debug/net48/ToolStandIn.exe
	for v in SIM-5.10 SIM-6.20 SIM-6.20-lite; do
		cp "$standin" "stubs/install/$v/FZ-CoreRA.exe"
		cp "$standin" "stubs/install/$v/FZ-RemoteOperator.exe"
	done
	for v in SIM-5.10 SIM-6.20; do cp "$standin" "stubs/install/$v/CentralizedManager.exe"; done
	# [Simulator] Dir points at the sample install; every other key saved in the ini stays.
	ini=src/bin/Debug/net48/FH-SimulatorLauncher.ini
	{ [ -f "$ini" ] && iconv -f UTF-16 -t UTF-8 "$ini" | tr -d '\r' || true; } |
		awk -v d="$PWD/stubs/install" '/^\[/ { s = tolower($0) == "[simulator]" } s && /^Dir=/ { next } { print }
			s && /^\[/ { print "Dir=" d; found = 1 } END { if (!found) print "[Simulator]\nDir=" d }' |
		{ printf '\xff\xfe'; iconv -f UTF-8 -t UTF-16LE; } > "$ini.new"
	mv "$ini.new" "$ini"
	cd src/bin/Debug/net48
	exec mono FH-SimulatorLauncher.exe ;;
*)
	echo "usage: $0 test|start" >&2; exit 2 ;;
esac
