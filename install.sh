#!/bin/bash
# Installs what the build, the site and the tests need, then builds the site.
set -e
cd "$(dirname "$0")"
export DEBIAN_FRONTEND=noninteractive
apt-get update -qq
apt-get install -y -qq mono-devel mono-fastcgi-server4 nginx postgresql curl > /dev/null
dotnet build src/App.vbproj
