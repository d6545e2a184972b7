#!/usr/bin/env bash
# Builds the sample packages of the ProductsService stand-in (stubs/WebServices/data/ProductsService/packages,
# named in its catalog.xml): this folder's program under the product's exe name with the version's file
# version, zipped with the version's other files (a line of text each).
set -euo pipefail
cd "$(dirname "$0")"
packages=$(cd ../WebServices/data/ProductsService/packages && pwd)
package() { # package.zip exe-name version [other files...]
  local zip=$1 name=$2 version=$3; shift 3
  local dir; dir=$(mktemp -d)
  dotnet build SamplePackage.vbproj -nologo -v:q -o "$dir/bin" -p:AssemblyName="$name" -p:Version="$version"
  cp "$dir/bin/$name.exe" "$dir/"
  for f in "$@"; do echo "stand-in package file $f" > "$dir/$f"; done
  rm -f "$packages/$zip"
  (cd "$dir" && zip -q -X "$packages/$zip" "$name.exe" "$@")
  rm -rf "$dir" obj bin
}
package Welcome_1.0.0.0.zip Welcome 1.0.0.0
package Welcome_1.1.0.0.zip Welcome 1.1.0.0 Welcome.Resources.dll
package Reports_2.0.0.0.zip Reports 2.0.0.0
package athcore_1.0.0.0.zip athcoreResource 1.0.0.0
