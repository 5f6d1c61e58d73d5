# Sourced by the README's commands: installs Mono and Xvfb when missing, builds the stand-in
# service's export tool into stubs/Service/Bin and points the service's registry value Path, in a
# Mono registry of this checkout's own (.registry/), at the stand-in service's folder stubs/Service/.
command -v mono >/dev/null && command -v xvfb-run >/dev/null ||
    { apt-get update && DEBIAN_FRONTEND=noninteractive apt-get install -y mono-devel xvfb; } || return 1
root=$(cd "$(dirname "${BASH_SOURCE[0]}")/.." && pwd)
dotnet build "$root/stubs/svrexport" || return 1
export MONO_IOMAP=all MONO_REGISTRY_PATH="$root/.registry"
key="$MONO_REGISTRY_PATH/LocalMachine/system/currentcontrolset/services/fimsynchronizationservice/parameters"
mkdir -p "$key"
echo "<values><value name=\"Path\" type=\"string\">$root/stubs/Service/</value></values>" > "$key/values.xml"
