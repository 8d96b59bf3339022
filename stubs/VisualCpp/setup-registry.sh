#!/bin/sh
# Setup for the Visual C++ 14 stand-in: writes the Visual Studio 14 keys that the Custom Solution
# Wizard reads (getVisualCPP14Path, getVisualCPP14Paths, getCSharpPath) into Mono's registry store,
# pointing at this folder, and makes the empty VC folders that the wizard checks. Idempotent.
# Mono keeps HKEY_LOCAL_MACHINE in $MONO_REGISTRY_PATH/LocalMachine, by default
# /etc/mono/registry/LocalMachine: one folder per key (lower case), its values in values.xml.
set -e
root=$(cd "$(dirname "$0")" && pwd)
mkdir -p "$root/VC/Include" "$root/VC/Lib/amd64" "$root/VC/atlmfc/include" "$root/VC/atlmfc/lib"
key="${MONO_REGISTRY_PATH:-/etc/mono/registry}/LocalMachine/software/microsoft/visualstudio/14.0/setup"
mkdir -p "$key/vs" "$key/vc"
printf '<values>\n<value name="EnvironmentPath"\ntype="string">%s</value>\n</values>\n' "$root\\Common7\\Ide\\devenv.exe" > "$key/vs/values.xml"
printf '<values>\n<value name="ProductDir"\ntype="string">%s</value>\n</values>\n' "$root\\VC\\" > "$key/vc/values.xml"

# --- Excel 2016 and MATLAB stand-ins: the keys the wizard reads for them ---
stubs=$(dirname "$root")
hklm="${MONO_REGISTRY_PATH:-/etc/mono/registry}/LocalMachine/software"
mkdir -p "$hklm/microsoft/office/16.0/excel/installroot" "$hklm/gallavan, inc./caldenex for matlab/4.0"
printf '<values>\n<value name="Path"\ntype="string">%s</value>\n</values>\n' "$stubs/Excel\\Office16\\" > "$hklm/microsoft/office/16.0/excel/installroot/values.xml"
printf '<values>\n<value name="MATLAB8PLUSEXEPATH"\ntype="string">%s</value>\n</values>\n' "$stubs/MATLAB\\matlab.exe" > "$hklm/gallavan, inc./caldenex for matlab/4.0/values.xml"
