#!/usr/bin/env bash
# Installs what a fresh machine lacks: Mono with its FastCGI server, nginx, PostgreSQL, windres for
# the page's stored-text resource, the NuGet packages and jQuery / jQuery UI from npm.
set -euo pipefail
cd "$(dirname "$0")/.."
export DEBIAN_FRONTEND=noninteractive
apt-get update -qq
apt-get install -y -qq mono-complete mono-fastcgi-server4 nginx-light postgresql binutils-mingw-w64-x86-64 >/dev/null
npm ci --prefix src --no-audit --no-fund
dotnet restore src/App.vbproj
dotnet restore tests/Tests.vbproj
