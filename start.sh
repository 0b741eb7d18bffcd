#!/usr/bin/env bash
# Builds and starts one program under Mono with the stand-ins in stubs/:
#   ./start.sh ACR122UTool | SmartPoster | NFCDevice | CinemaEntrance
#   ./start.sh myActiveX "FF CA 00 00 00" 5 6      (the example host of 002's class)
set -euo pipefail
cd "$(dirname "$0")"
stubs=$PWD/stubs/lib
case "${1:-}" in
    myActiveX)
        shift
        make -s -C stubs
        dotnet build -nologo -v q 002_myActiveX/example/myActiveXExample.csproj >/dev/null
        LD_LIBRARY_PATH="$stubs" exec mono 002_myActiveX/example/bin/Debug/myActiveXExample.exe "$@" ;;
    ACR122UTool) dir=003_ACR122UTool ;;
    NFCDevice) dir=004_NFCDevice ;;
    SmartPoster) dir=005_SmartPoster ;;
    CinemaEntrance) dir=001_CinemaEntrance ;;
    *) echo "usage: $0 ACR122UTool|SmartPoster|NFCDevice|CinemaEntrance|myActiveX" >&2; exit 2 ;;
esac
make -s -C stubs
dotnet build -nologo -v q "$dir/src/$1.vbproj"
out=$PWD/$dir/src/bin/Debug
# Under Mono, Image.FromFile("Images\Part\x.jpg") finds only a file whose name holds the
# backslashes; the help's "<folder>\\ACR122UTool.chm" is found beside the exe through MONO_IOMAP.
for f in "$dir"/src/Images/*/*; do
    [ -e "$f" ] && cp "$f" "$out/$(echo "${f#"$dir/src/"}" | tr / '\\')"
done
if [ "$1" = ACR122UTool ]; then
    (cd "$dir/src/Help" && chmcmd-3.2.2 ACR122UTool.hhp >/dev/null)
fi
# the forms were laid out for Windows' font metrics: stubs/fonts.conf gives Mono a font with them
export FONTCONFIG_FILE=$PWD/stubs/fonts.conf
cd "$out"
LD_LIBRARY_PATH="$stubs${LD_LIBRARY_PATH:+:$LD_LIBRARY_PATH}" MONO_IOMAP=all exec mono "$1.exe"
