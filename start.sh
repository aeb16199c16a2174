#!/bin/bash
# Starts the program under Xvfb against the meter at METER_ADDRESS (default 127.0.0.1:5555):
# builds it, creates the calibration results database from src/CalibrationResults.sql where it
# is missing, and passes its arguments (for example /cfg) on to the program.
set -e
cd "$(dirname "$0")"
dotnet build src -c Release -nologo -v q -clp:ErrorsOnly
DATA="$HOME/.config/Cytavex/Cytavex Torque Meter Interface Program/2.5.0.4"
mkdir -p "$DATA"
[ -f "$DATA/Calibration Results.mdb" ] || sqlite3 "$DATA/Calibration Results.mdb" < src/CalibrationResults.sql
export METER_ADDRESS="${METER_ADDRESS-127.0.0.1:5555}" METER_DESCRIPTION="${METER_DESCRIPTION-Cytavex Torque Meter}" METER_SERIAL="${METER_SERIAL-FT000001}" MONO_IOMAP=all
if [ -n "$DISPLAY" ]; then exec mono src/bin/Release/net48/TorqueMeterInterfaceProgram.exe "$@"; fi
exec xvfb-run -a -s "-screen 0 1280x800x24" mono src/bin/Release/net48/TorqueMeterInterfaceProgram.exe "$@"
