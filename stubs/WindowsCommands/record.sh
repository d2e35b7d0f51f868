# Sourced by the stand-in Windows commands of stubs/WindowsCommands: appends
# "<UTC time> <command> <arguments>" to commands.log in the stand-in folder
# ($WINDOWS_STANDINS, else $TMPDIR/windows-standins, the folder the COM stand-ins use).
standins=${WINDOWS_STANDINS:-${TMPDIR:-/tmp}/windows-standins}
mkdir -p "$standins"
echo "$(date -u +%Y-%m-%dT%H:%M:%SZ) $(basename "$0" .exe) $*" >> "$standins/commands.log"
