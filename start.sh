#!/bin/bash
# Builds and starts the program under Mono, on the user's display (xvfb-run where there is none).
# It first does the installer's part: HKLM\Software\QuareNo\PDACookbook install_type (Win, or
# Palm, WM or BB from PDACOOKBOOK_INSTALL_TYPE), install_date (new when the type changes) and app_path;
# a WM install also gets the synchronizer (the tools' stand-in, build/QuareNoSync.exe) registered as
# HKLM\Software\Microsoft\Windows CE Services\AutoStartOnConnect "QuareNo Sync".
# Help > Help File hands the help file to Debian's xchm (MONO_HELP_VIEWER).
set -e
cd "$(dirname "$0")"
dotnet build src/PDACookbookPlus.vbproj -o build -nologo -clp:ErrorsOnly
type=${PDACOOKBOOK_INSTALL_TYPE:-Win}
reg=/etc/mono/registry/LocalMachine/software/quareno/pdacookbook
if ! grep -q ">$type</value>" $reg/values.xml 2>/dev/null; then
    mkdir -p $reg
    printf '<values>\n<value name="install_type"\ntype="string">%s</value>\n<value name="install_date"\ntype="string">%s</value>\n<value name="app_path"\ntype="string">%s</value>\n</values>\n' \
        "$type" "$(date +%Y%m%d%H%M%S)" "$PWD/build/" > $reg/values.xml
fi
if [ "$type" = WM ]; then
    sync="/etc/mono/registry/LocalMachine/software/microsoft/windows ce services/autostartonconnect"
    mkdir -p "$sync"
    printf '<values>\n<value name="QuareNo Sync"\ntype="string">%s</value>\n</values>\n' "$PWD/build/QuareNoSync.exe" > "$sync/values.xml"
fi
export MONO_IOMAP=all MONO_HELP_VIEWER=xchm
if [ -n "$DISPLAY" ]; then exec mono build/PDACookbookPlus.exe; else exec xvfb-run -a -s "-screen 0 1280x1024x24" mono build/PDACookbookPlus.exe; fi
